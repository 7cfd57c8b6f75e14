' Runs TRACES tasks for one deductor from this window. The caller fills the public fields
' (credentials, TAN, year, quarter, form type, challan values, ProcessFor), and the Load handler
' picks a path by ProcessFor. Most paths pass the work to GetCsiApp.exe as a quoted argument list,
' then block the UI thread, polling until no process of that name is left, and show Error.txt if
' it exists afterwards. Bulk PAN verification instead fills a Telerik grid from the deductee
' tables, runs the helper when the button is clicked, parses its tab-separated status file and
' writes each verified name back to DeducteeMaster. Wb1_DocumentCompleted reacts to each TRACES
' page URL, and Timer2 can replay a saved completion event into it. Option Compare Text makes
' every = and Select Case string test here case-insensitive, so "24q" matches "24Q" and URL checks
' ignore letter case.
Option Compare Text

Imports System.Text.RegularExpressions
Imports DataAccessLayer


''' <summary>
''' All public fields must be set before the form is shown, because the Load handler reads
''' ProcessFor and the request fields at once.
''' </summary>
Public Class FrmTracesNewSelenium

    ''' <summary>
    ''' Picks the branch run when the TRACES home page finishes loading. Only value 6 (bulk PAN
    ''' verification) has code in that Select Case.
    ''' </summary>
    Public ReqType As Integer
    Public TanNo As String
    Public UserID As String
    Public Pwd As String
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
    ''' Only the first four characters are used, in the page fields and in the SQL filters.
    ''' FillDGVPan converts them with Convert.ToInt16, so they must be digits.
    ''' </summary>
    Public FinYear As String
    ''' <summary>
    ''' Expected as "Q1" to "Q4". The page handlers map Q1 to Q4 onto select values 3 to 6, and the
    ''' SQL filters strip the "Q", so "Q3" is compared as '3'.
    ''' </summary>
    Public Qtr As String
    Public FormType As String
    Public IsDownload As Boolean
    ''' <summary>
    ''' When True, DgvPanList_CellFormatting stops showing the hidden Flag value in column 6. The
    ''' verify and refresh handlers set it True before they write their own values into that column.
    ''' </summary>
    Dim LoadType As Boolean = False
    ''' <summary>
    ''' Bound to DgvPanList by FillDGVPan. Its row count sets the progress bar maximum in the verify
    ''' and refresh handlers.
    ''' </summary>
    Public DtPan As New DataTable
    Public iDoctype As Integer
    ''' <summary>
    ''' Reset to 0 in Wb1_DocumentCompleted when it is zero or negative.
    ''' </summary>
    Public irowno As Integer
    Public tOrgidP As String
    ''' <summary>
    ''' Set False when the PAN verify page loads and True after each row the verify loop handles.
    ''' </summary>
    Dim PanLoad As Boolean = False
    ''' <summary>
    ''' Holds the text passed to modCommon.ShowMessage for the correction page results.
    ''' </summary>
    Dim sMsg As String = ""

    ''' <summary>
    ''' RegisterTAN opens this address in the system's default handler rather than in this form.
    ''' </summary>
    Public NavigateUrl As String = "https://www.tdscpc.gov.in/app/login.xhtml"
    ''' <summary>
    ''' Compared against fixed strings in the Load handler. An empty value closes the form. A value
    ''' that matches no branch leaves the form open with nothing started.
    ''' </summary>
    Public ProcessFor As String = ""
    ''' <summary>
    ''' Sent to GetCsiApp.exe in the challan-details position when ProcessFor is "TracesDownload".
    ''' </summary>
    Public downloadparam As String = ""
    ''' <summary>
    ''' Saved by Wb1_DocumentCompleted when the login user field still reads empty after filling.
    ''' Timer2 later passes it back to the same handler.
    ''' </summary>
    Private SenderEvent As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs
    ''' <summary>
    ''' The Closing handler and btnClose set it True, and the verify and refresh handlers reset it
    ''' to False. After the verify loop, which pumps messages with DoEvents, a True value closes the
    ''' form.
    ''' </summary>
    Public IsNeedToCloseForm As Boolean = False
    ''' <summary>
    ''' Shared, so one value serves every instance. Load and the Shown handler reset it, and a
    ''' failure in Shown sets it.
    ''' </summary>
    Public Shared IsFormShownError As Boolean = False

    ''' <summary>
    ''' Calls the Shown handler directly after InitializeComponent. At that point the caller has not
    ''' set IsDownload yet, so it is still False. Any exception is only logged.
    ''' </summary>
    Public Sub New()
        Try
            InitializeComponent()
            ' Because of its Handles clause, the same handler runs again when the form is actually
            ' shown.
            Call FrmTraces_Shown(Nothing, Nothing)
        Catch ex As Exception
            Clslogger.LogInfo(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the shared error flag. Outside download mode, an exception in the Try block sets the
    ''' flag and closes the form before anything else runs.
    ''' </summary>
    Private Sub FrmTraces_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        IsFormShownError = False
        If Not IsDownload Then
            Try

            Catch ex As Exception
                Clslogger.LogInfo(ex.Message.ToString)
                IsFormShownError = True : Me.Close() : Exit Sub
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Matches the loaded page by its full URL, or by prefix for pages that carry a query string.
    ''' It then fills that page's inputs from the public fields and clicks its search button. Any
    ''' exception in a branch is logged by the outer Catch, so a failed page leaves the form as it
    ''' is.
    ''' </summary>
    Private Sub Wb1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs)
        Try
            Clslogger.LogInfo(e.Url.ToString)
            ' Hidden download windows do not take part in the page-driven steps.
            If IsDownload Then Exit Sub
            SenderEvent = Nothing
            ' Both statements belong to the single-line If, so iDoctype is reset only when irowno
            ' is zero or less.
            If irowno <= 0 Then irowno = 0 : iDoctype = 0
            If e.Url.ToString = "https://www.tdscpc.gov.in/app/login.xhtml" Then
                Dim eleId As HtmlElement = Nothing
                Dim eleEPwd As HtmlElement = Nothing
                Dim eleEAlTan As HtmlElement = Nothing
                ' Without the user field, neither the password nor the TAN is filled either.
                If eleId Is Nothing Then Exit Sub

                eleId.InnerText = UserID
                ' Raising onchange lets the page's scripts pick up the value set through
                ' InnerText.
                eleId.RaiseEvent("onchange")
                ' The password and TAN each have their own Try, so a missing field does not stop
                ' the other from being filled.
                Try
                    eleEPwd.InnerText = Pwd
                Catch ex As Exception
                End Try

                Try
                    eleEAlTan.InnerText = TanNo
                Catch ex As Exception
                End Try

                ' An empty user field after filling means the page was not ready. The event is
                ' kept and Timer2 retries it on its next tick.
                If eleId.InnerText Is Nothing Then
                    SenderEvent = e : Timer2.Enabled = True
                End If
            ElseIf e.Url.ToString = "https://www.tdscpc.gov.in/app/" Then
                ' Only case 6 has code. Every other request type ends the branch with no action on
                ' the home page.
                Select Case ReqType
                    Case 0 'Give request
                    Case 1 'Giver Request Process
                    Case 2 'Download File 
                    Case 3 ' File For Print
                    Case 4 'Start Correction
                    Case 5 'Deduction and Details
                    Case 6 'Bulk Pan Verification
                        ' Same layout as StartBulkPanVerificationProcess: a fixed 643 by 445
                        ' window with the PAN panel on top.
                        Me.WindowState = FormWindowState.Normal
                        Me.StartPosition = FormStartPosition.CenterScreen
                        PnlPanverfiyt.Visible = True
                        Me.Width = 643
                        Me.Height = 445
                        Me.MaximizeBox = False
                        Me.MinimizeBox = False

                        ' Centres the window on the primary screen's working area. For a
                        ' 1920-pixel width, 960 - 321.5 = 638.5, and the implicit conversion to
                        ' Integer rounds it to the even 638.
                        Me.Left = Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2
                        Me.Top = Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2
                        Application.DoEvents()
                        ' Places the grid 3 pixels below Panel1 and sizes it to fill the space
                        ' between Panel1 and Panel2.
                        DgvPanList.Top = Panel1.Height + 3
                        DgvPanList.Height = PnlPanverfiyt.Height - (Panel1.Height + Panel2.Height + 3)
                        Me.Text = "Bulk Pan Verification"
                        PnlPanverfiyt.BringToFront()
                        Call FillDGVPan()
                    Case 9 'Dashboard
                    Case 10
                    Case 11 'ELEMTS TDS

                End Select
            ElseIf e.Url.ToString = "https://www.tdscpc.gov.in/app/ded/justrepdwnld.xhtml" Then
                Dim eleFy As HtmlElement = Nothing
                Dim eleQtr As HtmlElement = Nothing
                Dim eleFType As HtmlElement = Nothing
                Dim eleSearchBtn As HtmlElement = Nothing
                ' Uses the first four characters of FinYear. A shorter value throws, and the outer
                ' Catch logs it.
                eleFy.SetAttribute("Value", FinYear.Substring(0, 4).ToString)
                ' The same Q1 to Q4 mapping onto 3 to 6 is used on every report page. Any other
                ' value leaves the quarter field as it is.
                Select Case Qtr.ToString
                    Case "Q1"
                        eleQtr.SetAttribute("Value", "3")
                    Case "Q2"
                        eleQtr.SetAttribute("Value", "4")
                    Case "Q3"
                        eleQtr.SetAttribute("Value", "5")
                    Case "Q4"
                        eleQtr.SetAttribute("Value", "6")
                End Select
                eleFType.SetAttribute("Value", FormType)
                eleSearchBtn.InvokeMember("click")
            ElseIf e.Url.ToString = "https://www.tdscpc.gov.in/app/ded/download16.xhtml" Then
                Dim eleFyear As HtmlElement = Nothing
                Dim eleSerach As HtmlElement = Nothing
                eleFyear.SetAttribute("Value", FinYear.Substring(0, 4).ToString)
                eleSerach.InvokeMember("click")
            ElseIf e.Url.ToString.StartsWith("https://www.tdscpc.gov.in/app/ded/form16adetls.xhtml") Or e.Url.ToString.StartsWith("https://www.tdscpc.gov.in/app/ded/form27ddetls.xhtml") Then
                Dim eleBTNExists As HtmlElement = Nothing
                If eleBTNExists Is Nothing Then

                End If
                eleBTNExists.InvokeMember("click")

            ElseIf e.Url.ToString = "https://www.tdscpc.gov.in/app/ded/download16a.xhtml" Then
                Dim eleAYr As HtmlElement = Nothing
                Dim eleSelQ As HtmlElement = Nothing
                Dim eleFormType As HtmlElement = Nothing
                Dim eleSearch As HtmlElement = Nothing
                ' The year and quarter are set the same way as on the justification report page.
                ' FormType goes into the form-type select before the search click.
                eleAYr.SetAttribute("Value", FinYear.Substring(0, 4).ToString)
                Select Case Qtr.ToString
                    Case "Q1"
                        eleSelQ.SetAttribute("Value", "3")
                    Case "Q2"
                        eleSelQ.SetAttribute("Value", "4")
                    Case "Q3"
                        eleSelQ.SetAttribute("Value", "5")
                    Case "Q4"
                        eleSelQ.SetAttribute("Value", "6")
                End Select
                eleFormType.SetAttribute("Value", FormType)
                eleSearch.InvokeMember("click")
            ElseIf e.Url.ToString = "https://www.tdscpc.gov.in/app/ded/download27d.xhtml" Then
                Dim eleAYear As HtmlElement = Nothing
                Dim eleSQ As HtmlElement = Nothing
                Dim eleTab As HtmlElement = Nothing
                Dim eleSearchD As HtmlElement = Nothing
                Dim eleSearchDRetry As HtmlElement = Nothing
                ' The year and quarter are set as on the other download pages. This page has no
                ' form-type field.
                eleAYear.SetAttribute("Value", FinYear.Substring(0, 4).ToString)
                Select Case Qtr.ToString
                    Case "Q1"
                        eleSQ.SetAttribute("Value", "3")
                    Case "Q2"
                        eleSQ.SetAttribute("Value", "4")
                    Case "Q3"
                        eleSQ.SetAttribute("Value", "5")
                    Case "Q4"
                        eleSQ.SetAttribute("Value", "6")
                End Select

                ' The search is clicked only when the result table is empty. If reading the table
                ' throws, the retry button is clicked instead.
                Try
                    If eleTab.InnerHtml Is Nothing Then
                        eleSearchD.InvokeMember("click")
                    End If
                Catch ex As Exception
                    eleSearchDRetry.InvokeMember("click")
                End Try


            ElseIf e.Url.ToString = "https://www.tdscpc.gov.in/app/ded/nsdlconsofile.xhtml" Then
                Dim eleAY As HtmlElement = Nothing
                Dim eleSelQr As HtmlElement = Nothing
                Dim eleftype As HtmlElement = Nothing
                Dim eleSearchC As HtmlElement = Nothing
                ' Same year, quarter and form-type steps as the other download pages, ending with
                ' the search click.
                eleAY.SetAttribute("Value", FinYear.Substring(0, 4).ToString)
                Select Case Qtr.ToString
                    Case "Q1"
                        eleSelQr.SetAttribute("Value", "3")
                    Case "Q2"
                        eleSelQr.SetAttribute("Value", "4")
                    Case "Q3"
                        eleSelQr.SetAttribute("Value", "5")
                    Case "Q4"
                        eleSelQr.SetAttribute("Value", "6")
                End Select
                eleftype.SetAttribute("Value", FormType)
                eleSearchC.InvokeMember("click")

            ElseIf e.Url.ToString.StartsWith("https://www.tdscpc.gov.in/app/ded/kyc3form.xhtml") Then
                Dim elePrnNo As HtmlElement = Nothing
                Dim eleBsrCode As HtmlElement = Nothing
                Dim eleChallanDate As HtmlElement = Nothing
                Dim eleChallanNo As HtmlElement = Nothing
                Dim eleTdsAmt As HtmlElement = Nothing
                Dim elePan1 As HtmlElement = Nothing
                Dim eleAmt1 As HtmlElement = Nothing
                Dim elePan2 As HtmlElement = Nothing
                Dim eleAmt2 As HtmlElement = Nothing
                Dim elePan3 As HtmlElement = Nothing
                Dim eleAmt3 As HtmlElement = Nothing
                ' Each public field goes into its input's Value attribute in the same order the
                ' fields are declared.
                elePrnNo.SetAttribute("Value", PrnNo)
                eleBsrCode.SetAttribute("Value", BsrCode)
                eleChallanDate.SetAttribute("Value", ChallanDate)
                eleChallanNo.SetAttribute("Value", ChallanNo)
                eleTdsAmt.SetAttribute("Value", TdsAmt)
                elePan1.SetAttribute("Value", Pan1)
                eleAmt1.SetAttribute("Value", Amt1)
                elePan2.SetAttribute("Value", Pan2)
                eleAmt2.SetAttribute("Value", Amt2)
                elePan3.SetAttribute("Value", Pan3)
                eleAmt3.SetAttribute("Value", Amt3)
            ElseIf e.Url.ToString = "https://www.tdscpc.gov.in/app/ded/panverify.xhtml" Then
                ' The PAN verify page only resets PanLoad.
                PanLoad = False

            ElseIf e.Url.ToString = "https://www.tdscpc.gov.in/app/ded/crrctnwelcome.xhtml" Then
                Dim eleCFY As HtmlElement = Nothing
                Dim eleCQr As HtmlElement = Nothing
                Dim eleCformType As HtmlElement = Nothing
                Dim eleCtype As HtmlElement = Nothing
                Dim eleTABLERESULT As HtmlElement = Nothing
                Dim elePanVrfyC As HtmlElement = Nothing
                ' Year and quarter follow the shared mapping. The correction category is set to
                ' "1" before the result table is checked.
                eleCFY.SetAttribute("Value", FinYear.Substring(0, 4).ToString)
                Select Case Qtr.ToString
                    Case "Q1"
                        eleCQr.SetAttribute("Value", "3")
                    Case "Q2"
                        eleCQr.SetAttribute("Value", "4")
                    Case "Q3"
                        eleCQr.SetAttribute("Value", "5")
                    Case "Q4"
                        eleCQr.SetAttribute("Value", "6")
                End Select
                eleCformType.SetAttribute("Value", FormType)
                eleCtype.SetAttribute("Value", "1")
                ' An empty result table means no search has run yet, so the PAN-verify button is
                ' clicked and the table is checked for the site's validation messages.
                If eleTABLERESULT.InnerHtml Is Nothing Then
                    elePanVrfyC.InvokeMember("click")
                    If eleTABLERESULT.InnerHtml.Contains("Financial Year is mandatory") Or _
                    eleTABLERESULT.InnerHtml.Contains("Quarter is mandatory") Or _
                    eleTABLERESULT.InnerHtml.Contains("Form Type is mandatory") Or _
                    eleTABLERESULT.InnerHtml.Contains("Correction Category is mandatory") Or _
                    eleTABLERESULT.InnerHtml.Contains("Current quarter cannot be selected") Then



                    End If

                ElseIf eleTABLERESULT.InnerHtml.Contains("Online correction on TRACES is not enabled for the requested statement. Kindly file correction through NSDL and the subsequent correction can be filed on TRACES") Then

                    ' Shows the site's own wording when online correction is not enabled for this
                    ' statement.
                    sMsg = String.Empty
                    sMsg = "Online correction on TRACES is not enabled for the requested statement. Kindly file correction through NSDL and the subsequent correction can be filed on TRACES"
                    modCommon.ShowMessage(sMsg, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                ElseIf eleTABLERESULT.InnerHtml.Contains("No data available for the specified search criteria.") Then
                    ' Shown when the correction search returns no rows.
                    sMsg = String.Empty
                    sMsg = "No data available for the specified search criteria."
                    modCommon.ShowMessage(sMsg, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Else

                End If

            ElseIf e.Url.ToString.StartsWith("https://www.tdscpc.gov.in/app/ded/cornreqconf.xhtml?qr=") Then

            ElseIf e.Url.ToString.StartsWith("https://www.tdscpc.gov.in/app/ded/corrdownload.xhtml") Then
            ElseIf e.Url.ToString = "https://www.tdscpc.gov.in/app/ded/viewdemandsum.xhtml" Then
                ' The demand summary page takes year and quarter, then clicks the by-month
                ' control.
                Dim eleDFY As HtmlElement = Nothing
                Dim eleDQr As HtmlElement = Nothing
                Dim eleDByMonth As HtmlElement = Nothing

                eleDFY.SetAttribute("Value", FinYear.Substring(0, 4).ToString)
                Select Case Qtr.ToString
                    Case "Q1"
                        eleDQr.SetAttribute("Value", "3")
                    Case "Q2"
                        eleDQr.SetAttribute("Value", "4")
                    Case "Q3"
                        eleDQr.SetAttribute("Value", "5")
                    Case "Q4"
                        eleDQr.SetAttribute("Value", "6")
                End Select
                eleDByMonth.InvokeMember("click")
            ElseIf e.Url.ToString = "https://www.tdscpc.gov.in/app/dedregs1.xhtml?type=deductor" Then
                ' The deductor registration page gets only the TAN. A missing field is ignored.
                Dim eleTan As HtmlElement = Nothing
                Try
                    eleTan.InnerText = TanNo
                Catch ex As Exception

                End Try
            ElseIf e.Url.ToString = "https://contents.tdscpc.gov.in/en/logoutsuccess.html" Then
                ' Closes the form when the logout success page loads.
                Me.Close()
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sends pop-up windows to a FrmDownload instance. Show followed by Hide creates its browser so
    ''' that Wb1.Application can be handed to the new window while the form stays hidden.
    ''' </summary>
    Private Sub Wb1_NewWindow2(sender As Object, e As WebBrowserNewWindow2EventArgs)
        Dim FRM As New FrmDownload
        FRM.Show() : FRM.Hide()
        e.ppDisp = FRM.Wb1.Application
        FRM.Wb1.RegisterAsBrowser = True
    End Sub

    ''' <summary>
    ''' Loads the deductees for this organisation, form, year and quarter into DtPan and binds it to
    ''' the grid. Rows whose PAN is one of the three placeholder values are left out. A row is
    ''' repeated for each matching transaction, because of the inner join.
    ''' </summary>
    Private Sub FillDGVPan()

        DgvPanList.DataSource = Nothing
        Dim qry As String = String.Empty
        If FormType = "24Q" Then
            ' Form 24Q selects deductee types 0 and 2 under an "Employee Name" heading. Other
            ' forms select type 1 under "Reciepent Name". Name parts are joined with no separator.
            ' Flag holds TraceDBName only for rows already marked verified.
            qry = "Select DM.[Orgid], DM.[DeducteeID],DeducteeCode as [Deductee Code],(FirstName+isnull(MiddleName,'')+isnull(LastName,'')) as [Employee Name],[PAN], IIF(FlagPanVerify = 1, TraceDBName, '') As [Flag] "
            qry = qry & " from DeducteeMaster  DM INNER JOIN DeducteeTransactions2013 DT ON DM.DeducteeID=DT.DeducteeId "
            ' Single quotes in the organisation id are doubled so that the value stays inside the
            ' SQL literal.
            qry = qry & " where DM.Orgid='" & tOrgidP.ToString.Replace("'", "''") & "' and DeducteeType in (0,2) and Pan not in ('PANNOTAVBL','PANINVALID','PANAPPLIED')"

        Else
            qry = "Select DM.[Orgid], DM.[DeducteeID],DeducteeCode as [Deductee Code],(FirstName+isnull(MiddleName,'')+isnull(LastName,'')) as [Reciepent Name],[PAN], IIF(FlagPanVerify = 1, TraceDBName, '') As [Flag] "
            qry = qry & " from DeducteeMaster  DM INNER JOIN DeducteeTransactions2013 DT ON DM.DeducteeID=DT.DeducteeId "
            qry = qry & " where DM.Orgid='" & tOrgidP.ToString.Replace("'", "''") & "' and DeducteeType=1 and Pan not in ('PANNOTAVBL','PANINVALID','PANAPPLIED')"
        End If
        ' The year is compared as the number from FinYear's first four characters. The quarter
        ' loses its "Q", so "Q2" is matched as '2'.
        qry = qry & " AND DT.FormCode='" & Replace(FormType, "'", "''") & "' AND Finyear='" & Convert.ToInt16(FinYear.Substring(0, 4)) & "' AND DT.DDqtr='" & Qtr.Replace("Q", "").Replace("'", "''") & "' "
        DtPan = ClsDLDataManager.getTable(qry, True, False)
        ' With no rows, the table is disposed and the grid stays unbound, because DataSource was
        ' cleared above.
        If DtPan.Rows.Count <= 0 Then
            DtPan.Dispose()
        Else
            ' Adds two plain string columns for the TRACES name and the status; the empty
            ' expression means they are not computed. After the six query columns (Orgid,
            ' DeducteeID, code, name, PAN, Flag) they become indexes 6 and 7, which the other
            ' handlers use by number.
            DtPan.Columns.Add(IIf(FormType = "24Q", "Deductee Name in Traces database", "Reciepent Name in Traces database"), GetType(String), "")


            DtPan.Columns.Add(IIf(FormType = "24Q", "Status", "Status"), GetType(String), "")

            DgvPanList.DataSource = DtPan
            DgvPanList.MasterTemplate.Columns("Orgid").IsVisible = False
            DgvPanList.MasterTemplate.Columns("DeducteeID").IsVisible = False
            DgvPanList.MasterTemplate.Columns("Deductee Code").Width = 60
            ' Index 3 is the name column, whose heading depends on the form type.
            DgvPanList.MasterTemplate.Columns(3).Width = 210
            DgvPanList.MasterTemplate.Columns("PAN").Width = 90
            ' Hides the Flag column. CellFormatting shows its value in column 6 until LoadType is
            ' set.
            DgvPanList.MasterTemplate.Columns(5).IsVisible = False
            DgvPanList.MasterTemplate.Columns(6).Width = 410
            DgvPanList.MasterTemplate.Columns(7).Width = 410
            ' The message appears only when there are rows to verify.
            MsgBox("This process may take a little longer than usual. Please wait until it is finished.", MsgBoxStyle.Information, sProdName)
        End If
        qry = ""

    End Sub

    ''' <summary>
    ''' Resets the flags and deletes any old Error.txt, so that a later Error.txt check only sees a
    ''' file written during this run. It then starts the work named by ProcessFor.
    ''' </summary>
    Private Sub FrmTracesNewSelenium_Load(sender As Object, e As EventArgs) Handles Me.Load
        ChangeBackGroundImage(Me)

        IsFormShownError = False
        LoadType = False
        If IO.File.Exists(IO.Path.Combine(Application.StartupPath, "Error.txt")) Then
            Try
                IO.File.Delete(IO.Path.Combine(Application.StartupPath, "Error.txt"))
            Catch ex As Exception
            End Try
        End If

        ' The bulk PAN path only shows the grid and keeps the form open. The helper starts from
        ' the verify button.
        If ProcessFor = "Bulk Pan Varification" Then
            Call StartBulkPanVerificationProcess()
        End If
        If ProcessFor = "Traces Conso File Request" Then
            ' Hiding and then pumping messages lets the window disappear before the helper call
            ' blocks the UI thread.
            Me.Visible = False
            Application.DoEvents()
            Call TracesConsoFileRequest()
        End If

        ' Same hidden, blocking pattern as the consolidated file request, with its own action
        ' keyword.
        If ProcessFor = "Bulk Form 16_16a_27d File" Then
            Me.Visible = False
            Application.DoEvents()
            Call BulkForm16FileRequest()
        End If


        ' Same hidden, blocking pattern, using the justification report keyword.
        If ProcessFor = "Justification Report" Then
            Me.Visible = False
            Application.DoEvents()
            Call JustificationReport()
        End If

        ' Same hidden, blocking pattern, using the dashboard keyword.
        If ProcessFor = "Dashboard" Then
            Me.Visible = False
            Application.DoEvents()
            Call Dashboard()
        End If

        ' downloadparam is sent in place of the challan XML.
        If ProcessFor = "TracesDownload" Then
            Me.Visible = False
            Application.DoEvents()
            Call TracesDownload(downloadparam)
            ' The download is done: the window closes (enabled again after the wait, once the dialog's loop runs, as
            ' Mono ends ShowDialog neither for a Close inside Load nor for a disabled form).
            Me.Enabled = True : Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))

        End If

        ' Registration is a form on the TRACES site itself: it opens there in the browser, as the program's
        ' other TRACES pages do (frmTDSUserGuide), and this window closes.
        If ProcessFor = "RegisterTAN" Then
            Try
                ' A failure to start the handler is reported through getErrorMsg, and the form
                ' closes either way.
                System.Diagnostics.Process.Start(NavigateUrl)
            Catch ex As Exception
                getErrorMsg()
            End Try
            Me.Close()
        End If

        ' Nothing was asked for, so the window closes at once.
        If ProcessFor = "" Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Builds the challan XML, starts GetCsiApp.exe with the action "dashboard", waits for it to
    ''' exit, then shows Error.txt if the helper left one.
    ''' </summary>
    Sub Dashboard()

        ' The challan fields go between fixed tags in a fixed order: PRN, BSR code, date, number,
        ' TDS amount, then three PAN and amount pairs.
        Dim ChallanDetails As String = "<xml><PrnNo>" & PrnNo & "</PrnNo><BsrCode>" & BsrCode & "</BsrCode><ChallanDate>" & ChallanDate & "</ChallanDate><ChallanNo>" & ChallanNo & "</ChallanNo><TdsAmt>" & TdsAmt & "</TdsAmt><Pan1>" & Pan1 & "</Pan1><Amt1>" & Amt1 & "</Amt1><Pan2>" & Pan2 & "</Pan2><Amt2>" & Amt2 & "</Amt2><Pan3>" & Pan3 & "</Pan3><Amt3>" & Amt3 & "</Amt3></xml>"
        Dim procInfo As New ProcessStartInfo()
        procInfo.FileName = Application.StartupPath + "\GetCsiApp.exe"

        ' The nine arguments, each wrapped in double quotes (a doubled "" inside a VB literal is
        ' one quote), are: request type from settings, user id, password, year, form type,
        ' quarter, challan XML, TAN and the action keyword. The quotes keep values that contain
        ' spaces as one argument each.
        procInfo.Arguments = """" + My.Settings.RequestType + """ """ + UserID + """ """ + Pwd + """ """ + FinYear + """ """ + FormType + """ """ + Qtr + """ """ + ChallanDetails + """ """ + TanNo + """ ""dashboard"""
        Dim myProcess As Process = System.Diagnostics.Process.Start(procInfo)
        ' Wait until the process ends.
        Dim ProcName As String = "GetCsiApp"

        Dim getAllProcs() As Process = System.Diagnostics.Process.GetProcessesByName("GetCsiApp.exe")
        If getAllProcs.Length >= 0 Then
            ' Polls once a second while any process named GetCsiApp exists, including ones this
            ' call did not start. The UI thread sleeps, so the window is disabled and unresponsive
            ' until the last one ends.
            While (System.Diagnostics.Process.GetProcessesByName(ProcName).Length > 0)
                Me.Enabled = False
                System.Threading.Thread.Sleep(1000)
            End While
        End If


        ' If Error.txt exists, its whole text is shown as an information message. A read failure
        ' is ignored.
        If IO.File.Exists(IO.Path.Combine(Application.StartupPath, "Error.txt")) Then

            Try
                Dim sTAN1 = IO.File.ReadAllText(Application.StartupPath + "\Error.txt").ToString()
                MsgBox(sTAN1, MsgBoxStyle.Information, sProdName)
            Catch ex As Exception
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Same launch-wait-report sequence as Dashboard, with the action "justificationreport".
    ''' </summary>
    Sub JustificationReport()

        Dim ChallanDetails As String = "<xml><PrnNo>" & PrnNo & "</PrnNo><BsrCode>" & BsrCode & "</BsrCode><ChallanDate>" & ChallanDate & "</ChallanDate><ChallanNo>" & ChallanNo & "</ChallanNo><TdsAmt>" & TdsAmt & "</TdsAmt><Pan1>" & Pan1 & "</Pan1><Amt1>" & Amt1 & "</Amt1><Pan2>" & Pan2 & "</Pan2><Amt2>" & Amt2 & "</Amt2><Pan3>" & Pan3 & "</Pan3><Amt3>" & Amt3 & "</Amt3></xml>"
        Dim procInfo As New ProcessStartInfo()
        procInfo.FileName = Application.StartupPath + "\GetCsiApp.exe"

        procInfo.Arguments = """" + My.Settings.RequestType + """ """ + UserID + """ """ + Pwd + """ """ + FinYear + """ """ + FormType + """ """ + Qtr + """ """ + ChallanDetails + """ """ + TanNo + """ ""justificationreport"""
        Dim myProcess As Process = System.Diagnostics.Process.Start(procInfo)
        ' Wait until the process ends.
        Dim ProcName As String = "GetCsiApp"

        Dim getAllProcs() As Process = System.Diagnostics.Process.GetProcessesByName("GetCsiApp.exe")
        If getAllProcs.Length >= 0 Then
            While (System.Diagnostics.Process.GetProcessesByName(ProcName).Length > 0)
                Me.Enabled = False
                System.Threading.Thread.Sleep(1000)
            End While
        End If

        If IO.File.Exists(IO.Path.Combine(Application.StartupPath, "Error.txt")) Then

            Try
                Dim sTAN1 = IO.File.ReadAllText(Application.StartupPath + "\Error.txt").ToString()
                MsgBox(sTAN1, MsgBoxStyle.Information, sProdName)
            Catch ex As Exception
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Same sequence, with the action "bulkform16_16a_27d".
    ''' </summary>
    Sub BulkForm16FileRequest()

        Dim ChallanDetails As String = "<xml><PrnNo>" & PrnNo & "</PrnNo><BsrCode>" & BsrCode & "</BsrCode><ChallanDate>" & ChallanDate & "</ChallanDate><ChallanNo>" & ChallanNo & "</ChallanNo><TdsAmt>" & TdsAmt & "</TdsAmt><Pan1>" & Pan1 & "</Pan1><Amt1>" & Amt1 & "</Amt1><Pan2>" & Pan2 & "</Pan2><Amt2>" & Amt2 & "</Amt2><Pan3>" & Pan3 & "</Pan3><Amt3>" & Amt3 & "</Amt3></xml>"
        Dim procInfo As New ProcessStartInfo()
        procInfo.FileName = Application.StartupPath + "\GetCsiApp.exe"

        procInfo.Arguments = """" + My.Settings.RequestType + """ """ + UserID + """ """ + Pwd + """ """ + FinYear + """ """ + FormType + """ """ + Qtr + """ """ + ChallanDetails + """ """ + TanNo + """ ""bulkform16_16a_27d"""
        Dim myProcess As Process = System.Diagnostics.Process.Start(procInfo)
        ' Wait until the process ends.
        Dim ProcName As String = "GetCsiApp"

        Dim getAllProcs() As Process = System.Diagnostics.Process.GetProcessesByName("GetCsiApp.exe")
        If getAllProcs.Length >= 0 Then
            While (System.Diagnostics.Process.GetProcessesByName(ProcName).Length > 0)
                Me.Enabled = False
                System.Threading.Thread.Sleep(1000)
            End While
        End If


        If IO.File.Exists(IO.Path.Combine(Application.StartupPath, "Error.txt")) Then

            Try
                Dim sTAN1 = IO.File.ReadAllText(Application.StartupPath + "\Error.txt").ToString()
                MsgBox(sTAN1, MsgBoxStyle.Information, sProdName)
            Catch ex As Exception
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Same sequence, with the action "tracesconsofilerequest".
    ''' </summary>
    Sub TracesConsoFileRequest()

        Dim ChallanDetails As String = "<xml><PrnNo>" & PrnNo & "</PrnNo><BsrCode>" & BsrCode & "</BsrCode><ChallanDate>" & ChallanDate & "</ChallanDate><ChallanNo>" & ChallanNo & "</ChallanNo><TdsAmt>" & TdsAmt & "</TdsAmt><Pan1>" & Pan1 & "</Pan1><Amt1>" & Amt1 & "</Amt1><Pan2>" & Pan2 & "</Pan2><Amt2>" & Amt2 & "</Amt2><Pan3>" & Pan3 & "</Pan3><Amt3>" & Amt3 & "</Amt3></xml>"
        Dim procInfo As New ProcessStartInfo()
        procInfo.FileName = Application.StartupPath + "\GetCsiApp.exe"

        procInfo.Arguments = """" + My.Settings.RequestType + """ """ + UserID + """ """ + Pwd + """ """ + FinYear + """ """ + FormType + """ """ + Qtr + """ """ + ChallanDetails + """ """ + TanNo + """ ""tracesconsofilerequest"""
        Dim myProcess As Process = System.Diagnostics.Process.Start(procInfo)
        ' Wait until the process ends.
        Dim ProcName As String = "GetCsiApp"

        Dim getAllProcs() As Process = System.Diagnostics.Process.GetProcessesByName("GetCsiApp.exe")
        If getAllProcs.Length >= 0 Then
            While (System.Diagnostics.Process.GetProcessesByName(ProcName).Length > 0)
                Me.Enabled = False
                System.Threading.Thread.Sleep(1000)
            End While
        End If

        If IO.File.Exists(IO.Path.Combine(Application.StartupPath, "Error.txt")) Then

            Try
                Dim sTAN1 = IO.File.ReadAllText(Application.StartupPath + "\Error.txt").ToString()
                MsgBox(sTAN1, MsgBoxStyle.Information, sProdName)
            Catch ex As Exception
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Sizes and centres the window the same way as home-page request type 6, brings the PAN panel
    ''' to the front and fills the grid.
    ''' </summary>
    Sub StartBulkPanVerificationProcess()
        Me.WindowState = FormWindowState.Normal
        Me.StartPosition = FormStartPosition.CenterScreen
        PnlPanverfiyt.Visible = True
        Me.Width = 643
        Me.Height = 445
        Me.MaximizeBox = False
        Me.MinimizeBox = False

        Me.Left = Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2
        Me.Top = Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2
        Application.DoEvents()
        DgvPanList.Top = Panel1.Height + 3
        DgvPanList.Height = PnlPanverfiyt.Height - (Panel1.Height + Panel2.Height + 3)
        Me.Text = "Bulk Pan Verification"
        PnlPanverfiyt.BringToFront()
        Call FillDGVPan()
    End Sub

    ''' <summary>
    ''' Runs the bulk check. It starts the helper with every PAN for the period, animates the bar
    ''' while it runs, then matches the helper's status file to the grid rows and saves each name it
    ''' accepts.
    ''' </summary>
    Private Sub btnPanvarify_Click(sender As Object, e As EventArgs) Handles btnPanvarify.Click
        Call KillGetCSIapp()

        ' An old status file is removed first, so results are only read from this run. If it
        ' cannot be deleted, the message is shown and nothing starts.
        If IO.File.Exists(IO.Path.Combine(Application.StartupPath, "BulkPanVarificationStatus.txt")) Then
            Try
                IO.File.Delete(IO.Path.Combine(Application.StartupPath, "BulkPanVarificationStatus.txt"))
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.OkOnly)
                Exit Sub
            End Try
        End If

        Dim totalrows As Integer = DtPan.Rows.Count
        Dim procInfo As New ProcessStartInfo()
        procInfo.FileName = Application.StartupPath + "\GetCsiApp.exe"
        ' Builds one pipe-joined PAN list with FOR XML PATH. STUFF removes the leading '|', so
        ' three PANs A, B and C become "A|B|C". Here the transactions are filtered by year,
        ' quarter and form code, not by deductee type.
        Dim sQuery As String = ClsDLDataManager.GetScalarValue("SELECT STUFF((SELECT '|' + B.PAN FROM DeducteeMaster B INNER JOIN DeducteeTransactions2013 C ON B.OrgID = C.Orgid AND B.DeducteeID = C.DeducteeID  WHERE B.OrgID = '" & Replace(tOrgidP, "'", "''") & "' AND C.Finyear = '" & FinYear.Substring(0, 4).ToString.Replace("'", "''") & "'  AND C.DDqtr = '" & Qtr.Replace("Q", "").Replace("'", "''") & "'  AND C.FormCode = '" & Replace(FormType, "'", "''") & "' FOR XML PATH(''), TYPE).value('.', 'NVARCHAR(MAX)'), 1, 1, '') AS PANs")

        ' The year, form and quarter positions are sent as empty quoted strings. The PAN list
        ' takes the challan position, followed by the TAN and the action "bulkpanvarification".
        procInfo.Arguments = """" + My.Settings.RequestType + """ """ + UserID + """ """ + Pwd + """ """ & "" & """ """ & "" & """ """ & "" & """ """ + sQuery + """ """ + TanNo + """ ""bulkpanvarification"""
        Dim myProcess As Process = System.Diagnostics.Process.Start(procInfo)
        ' Wait until the process ends.
        Dim ProcName As String = "GetCsiApp"

        Dim getAllProcs() As Process = System.Diagnostics.Process.GetProcessesByName("GetCsiApp")

        ' The bar does not track real progress. It rises by one every 100 ms while the helper runs
        ' and wraps to 0 at the row count, so with 50 rows it refills roughly every 5 seconds.
        Pbr.Minimum = 0
        Pbr.Value1 = 0
        Pbr.Maximum = totalrows

        ' The one-second pause comes before the polling loop starts.
        Threading.Thread.Sleep(1000)
        If getAllProcs.Length >= 0 Then
            While (System.Diagnostics.Process.GetProcessesByName(ProcName).Length > 0)
                Threading.Thread.Sleep(100)
                Pbr.Value1 += 1
                If Pbr.Value1 >= totalrows Then
                    Pbr.Minimum = 0
                    Pbr.Value1 = 0
                End If
                Pbr.Refresh()
                Application.DoEvents()
            End While
        End If

        Dim sContents As String = ""
        Dim model As New BulkPanDetails
        Try


            sContents = IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "BulkPanVarificationStatus.txt"))
            ' Each match needs "Status", tabs, the status, tabs, "Name", one tab, the name, one
            ' tab, "PAN", one tab and the rest of the line. Because . does not cross a newline,
            ' the PAN group takes everything up to the line end, which can include a trailing
            ' carriage return.
            Dim myMatches As MatchCollection = Regex.Matches(sContents, "Status(\t)+(?<Status>.*?)(\t)+Name(\t)(?<Name>.*?)(\t)PAN(\t)(?<PAN>.*)", RegexOptions.IgnoreCase)
            model.list = New List(Of ItemsOfBulkPan)
            ' A match that fails to convert is skipped, and a missing file leaves sContents empty.
            For Each lMatch As Match In myMatches
                Try

                    Dim lst As New ItemsOfBulkPan()
                    ' new item each time through loop
                    lst = New ItemsOfBulkPan() With {.Stauts = lMatch.Groups("Status").Value _
                    , .Name = lMatch.Groups("Name").Value _
                    , .PAN = lMatch.Groups("PAN").Value}

                    model.list.Add(lst)

                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
        ' With no status text, the grid and the database are left unchanged.
        If sContents.Trim <> "" Then
            ' LoadType stops CellFormatting from overwriting the names written below. The bar is
            ' reset to count one step per handled row.
            LoadType = True : Pbr.Minimum = 0 : Pbr.Maximum = totalrows : Pbr.Value1 = 0 : IsNeedToCloseForm = False

            For count = 0 To DgvPanList.RowCount - 1
                ' Rows with an empty Flag have not been verified before and are looked up in the
                ' helper's output. Rows that already have a Flag name are shown and saved again.
                If DgvPanList.MasterTemplate.Rows(count).Cells("Flag").Value.ToString = "" Then
                    Try
                        ' Only rows whose TRACES-name column is still blank are looked up.
                        If DgvPanList.MasterTemplate.Rows(count).Cells(6).Value.ToString.Trim.Length = 0 Then
                            ' Uses the first status entry whose PAN text contains the grid PAN.
                            ' The containment test still matches when the parsed PAN keeps a
                            ' trailing carriage return.
                            Dim whereClause = (model.list).Where(Function(x) x.PAN.Contains(DgvPanList.MasterTemplate.Rows(count).Cells("PAN").Value.ToString()))
                            Dim finalTableStatus = (whereClause).ToList
                            If finalTableStatus.Count > 0 Then
                                Try
                                    ' A status containing "invalid" or "inoperative" marks the PAN
                                    ' cell dark red and shows the status. No name is stored and
                                    ' the database is not updated.
                                    If ((finalTableStatus).FirstOrDefault.Stauts.ToLower().Contains("invalid") Or (finalTableStatus).FirstOrDefault.Stauts.ToLower.Contains("inoperative")) Then
                                        DgvPanList.MasterTemplate.Rows(count).Cells(4).Style.BackColor = Color.DarkRed
                                        DgvPanList.MasterTemplate.Rows(count).Cells(7).Value = (finalTableStatus).FirstOrDefault.Stauts.ToString
                                        Application.DoEvents()
                                    Else
                                        ' For any other status, the returned name and status fill
                                        ' columns 6 and 7. The deductee is then marked verified
                                        ' with that name, so the next FillDGVPan shows it in Flag.
                                        DgvPanList.MasterTemplate.Rows(count).Cells(6).Value = (finalTableStatus).FirstOrDefault.Name.ToString 'TraceDBName
                                        DgvPanList.MasterTemplate.Rows(count).Cells(7).Value = (finalTableStatus).FirstOrDefault.Stauts.ToString
                                        Application.DoEvents()
                                        Dim strUpdate As String = String.Empty
                                        strUpdate = "Update Deducteemaster Set FlagPanVerify=1, TraceDBName='" & (finalTableStatus).FirstOrDefault.Name.ToString.Replace("'", "''").ToString & "' "
                                        strUpdate = strUpdate & " where  Orgid='" & tOrgidP.ToString.Replace("'", "''") & "' "
                                        strUpdate = strUpdate & " and Deducteeid='" & DgvPanList.MasterTemplate.Rows(count).Cells("Deducteeid").Value.ToString.Replace("'", "''") & "'"
                                        ClsDLDataManager.executequery(strUpdate, True)
                                    End If

                                    DgvPanList.MasterTemplate.Rows(count).Cells(6).IsSelected = True
                                    Application.DoEvents()
                                Catch ex As Exception
                                    Clslogger.LogInfo(ex)
                                    ' Continue For skips the progress step and the row selection
                                    ' for this row.
                                    Continue For
                                End Try
                            End If
                        End If
                        ' Counts the row on the progress bar. A row whose PAN has no match is
                        ' counted as handled too.
                        Pbr.Value1 += 1
                        PanLoad = True
                        Application.DoEvents()

                    Catch ex As Exception
                        Clslogger.LogInfo(ex)
                        Continue For
                    End Try
                Else
                    ' A row verified earlier shows its stored name, and the same name is written
                    ' back with the flag set.
                    Dim TraceDBName As String = DgvPanList.MasterTemplate.Rows(count).Cells("Flag").Value.ToString
                    DgvPanList.MasterTemplate.Rows(count).Cells(6).Value = TraceDBName.ToString
                    Application.DoEvents()
                    Dim strUpdate As String = String.Empty
                    strUpdate = "Update Deducteemaster Set FlagPanVerify=1 , TraceDBName='" & TraceDBName.Replace("'", "''").ToString & "' "
                    strUpdate = strUpdate & " where  Orgid='" & tOrgidP.ToString.Replace("'", "''") & "' "
                    strUpdate = strUpdate & " and Deducteeid='" & DgvPanList.MasterTemplate.Rows(count).Cells("Deducteeid").Value.ToString.Replace("'", "''") & "'"
                    ClsDLDataManager.executequery(strUpdate, True)
                End If
                ' Selecting each row and making it current scrolls the grid along as the loop
                ' runs.
                DgvPanList.Rows(count).IsSelected = True
                DgvPanList.Rows(count).IsVisible = True

                DgvPanList.CurrentRow = DgvPanList.Rows(count)

            Next
            ' The export button and the panel are enabled once results are in.
            RadButton1.Visible = True : RadButton1.Enabled = True : PnlPanverfiyt.Enabled = True : Me.Enabled = True
        End If
        ' Closes the form if a close was requested while DoEvents ran inside the loop.
        If IsNeedToCloseForm Then Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the close flag before closing, so a verify loop still running in DoEvents also ends
    ''' with a close.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Call KillGetCSIapp()

        IsNeedToCloseForm = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Until LoadType is set, column 6 displays the hidden Flag value of the same row. Errors while
    ''' reading the row are ignored.
    ''' </summary>
    Private Sub DgvPanList_CellFormatting(sender As Object, e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles DgvPanList.CellFormatting
        If LoadType Then Exit Sub

        If e.Column.Index = 6 Then
            Try

                e.CellElement.Value = CType(DgvPanList.Rows(e.RowIndex).Cells(5).Value, Object)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Exports the grid to an Excel XML file that the user chooses, then offers to open it. Hidden
    ''' columns (Orgid, DeducteeID, Flag) and summaries are left out. A sheet holds at most 65,536
    ''' rows.
    ''' </summary>
    Private Sub RadButton1_Click(sender As Object, e As EventArgs) Handles RadButton1.Click
        Call KillGetCSIapp()


        Dim saveFiledialog As New SaveFileDialog()
        saveFiledialog.Filter = "*.Xls|*.Xls"
        If saveFiledialog.ShowDialog() = DialogResult.OK Then
            Dim exporter As New Telerik.WinControls.UI.Export.ExportToExcelML(DgvPanList)
            exporter.SheetName = "PAN Verification"
            exporter.SummariesExportOption = Telerik.WinControls.UI.Export.SummariesOption.DoNotExport
            exporter.SheetMaxRows = Telerik.WinControls.UI.Export.ExcelMaxRows._65536
            exporter.HiddenColumnOption = Telerik.WinControls.UI.Export.HiddenOption.DoNotExport
            exporter.ExportVisualSettings = False

            Try
                exporter.RunExport(saveFiledialog.FileName)

                ' Export and open failures are swallowed, so the user sees no message when either
                ' step fails.
                Dim result As DialogResult = ShowMessage("The data in the grid was exported successfully. Do you want to open the file?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing)

                If result = DialogResult.Yes Then
                    Try
                        Process.Start(saveFiledialog.FileName)
                    Catch ex As Exception

                    End Try

                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Turns itself off on the first tick and does nothing else.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Replays the saved login event. The timer is turned off before the call, and
    ''' DocumentCompleted clears SenderEvent, so each saved event is replayed once unless the
    ''' handler saves it again.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick

        If Not SenderEvent Is Nothing Then
            Timer2.Enabled = False
            Wb1_DocumentCompleted(Nothing, SenderEvent)
        End If

    End Sub

    ''' <summary>
    ''' Any close, including one from code, sets this flag for the verify loop to see.
    ''' </summary>
    Private Sub FrmTracesNewSelenium_Closing(sender As Object, e As ComponentModel.CancelEventArgs) Handles Me.Closing
        IsNeedToCloseForm = True
    End Sub

    ''' <summary>
    ''' Clears verification for every grid row in the database (FlagPanVerify 0, empty TraceDBName),
    ''' then reloads the grid. Before the reload, column 6 briefly shows each row's old Flag value.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Call KillGetCSIapp()

        LoadType = True
        Dim totalrows As Integer = DtPan.Rows.Count
        Pbr.Minimum = 0 : Pbr.Maximum = totalrows : Pbr.Value1 = 0 : IsNeedToCloseForm = False
        For count = 0 To DgvPanList.RowCount - 1

            Dim TraceDBName As String = DgvPanList.MasterTemplate.Rows(count).Cells("Flag").Value.ToString
            DgvPanList.MasterTemplate.Rows(count).Cells(6).Value = TraceDBName.ToString
            Application.DoEvents()
            Dim strUpdate As String = String.Empty
            strUpdate = "Update Deducteemaster Set FlagPanVerify=0 , TraceDBName='' "
            strUpdate = strUpdate & " where  Orgid='" & tOrgidP.ToString.Replace("'", "''") & "' "
            strUpdate = strUpdate & " and Deducteeid='" & DgvPanList.MasterTemplate.Rows(count).Cells("Deducteeid").Value.ToString.Replace("'", "''") & "'"
            ClsDLDataManager.executequery(strUpdate, True)
            DgvPanList.Rows(count).IsSelected = True
            DgvPanList.Rows(count).IsVisible = True
            DgvPanList.CurrentRow = DgvPanList.Rows(count)

        Next
        RadButton1.Visible = True : RadButton1.Enabled = True
        Call FillDGVPan()
    End Sub

    ''' <summary>
    ''' Sends strParam in the challan position with the action "tracesdownload" and waits for every
    ''' GetCsiApp process to exit. It does not read Error.txt. The Load handler closes the form
    ''' afterwards.
    ''' </summary>
    Public Sub TracesDownload(strParam As String)
        Dim ChallanDetails As String = strParam
        Dim procInfo As New ProcessStartInfo()
        procInfo.FileName = Application.StartupPath + "\GetCsiApp.exe"

        ' Uses the same quoted nine-argument order as Dashboard.
        procInfo.Arguments = """" + My.Settings.RequestType + """ """ + UserID + """ """ + Pwd + """ """ + FinYear + """ """ + FormType + """ """ + Qtr + """ """ + ChallanDetails + """ """ + TanNo + """ ""tracesdownload"""
        Dim myProcess As Process = System.Diagnostics.Process.Start(procInfo)
        ' Wait until the process ends.
        Dim ProcName As String = "GetCsiApp"

        Dim getAllProcs() As Process = System.Diagnostics.Process.GetProcessesByName("GetCsiApp.exe")
        If getAllProcs.Length >= 0 Then
            While (System.Diagnostics.Process.GetProcessesByName(ProcName).Length > 0)
                Me.Enabled = False
                System.Threading.Thread.Sleep(1000)
            End While
        End If
    End Sub
End Class
