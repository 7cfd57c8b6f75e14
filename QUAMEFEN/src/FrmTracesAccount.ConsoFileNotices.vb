' Sends two kinds of request to a local TRACES helper service from the account form: a
' consolidated-file request that carries challan XML and a PRN, and a default-notices summary
' request. Both read the form's combo boxes and credential boxes, stop on empty credentials or
' failed prerequisite checks, and call KillTracesapp before getting the service URL from
' EnsureTracesServiceRunningAndGetUrlAsync. Each posts a JSON body and retries on
' HttpRequestException. It then reads the reply's Success and Message keys. Failures are written
' through WriteTracesLog, and the user only sees "Please Try Again".
Imports System.Net.Http
Imports System.Text
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports System.Xml
Imports System.Drawing.Printing
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports System.Data.SqlClient

Partial Public Class FrmTracesAccount
    Inherits RadForm

#Region "TraceFiles Methods"

#Region "TracesChallanStatus"
    'Private Httpclient methods has begun
#Region "Consofilerequest"
    ''' <summary>
    ''' Being Async Sub, callers cannot await it, so every error must be handled inside, which the
    ''' outer Try does for the service part.
    ''' </summary>
    Private Async Sub TracesConsoFileRequest()

        Dim strForm As String = CmbForm.Text
        Dim strFinYear As String = CmbFinYear.Text
        Dim strQtr As String = CmbQtr.Text
        Dim strOrgId As String = tOrgID.ToString

        ' The saved RequestType setting is passed to the service unchanged as BrowserType.
        Dim strBrowsertype As String = My.Settings.RequestType
        Dim strUserId As String = txtUid.Text
        Dim strPwd As String = txtPwd.Text


        ' Empty credentials stop here, before any prerequisite check, helper kill or network call.
        If strUserId.Length = 0 Then
            MsgBox("Please Enter User Id")
            Exit Sub
        End If

        If strPwd.Length = 0 Then
            MsgBox("Please Enter Password")
            Exit Sub
        End If
        ' The order matters: both checks must pass before KillTracesapp runs, so a failed check
        ' leaves any running helper untouched.
        If Not EnsureDotNetInstalled() Then Exit Sub
        If Not EnsureTracesFilesReady() Then Exit Sub
        Call KillTracesapp()

        ' ==================================================
        '1 Build Challan XML
        Dim chalanCodes As List(Of String) = New List(Of String)()
        ' BuildChallanXml also fills chalanCodes through the list argument. A null, empty or
        ' whitespace result hides the PRN controls and skips all PRN handling, but the request is
        ' still sent.
        Dim xmlData As String = BuildChallanXml(strOrgId, strFinYear, strForm, strQtr, chalanCodes)

        If Not String.IsNullOrWhiteSpace(xmlData) Then

            txtPRN.Visible = True
            Label4.Visible = True

            ' PRN precedence: a stored PRN from GetPRN replaces whatever is on screen. If none is
            ' stored, a PRN typed by the user is saved with SavePRN. If neither exists, the user
            ' is asked whether to go on. Example: no stored PRN and the box holds " 123 " saves
            ' "123".
            Dim prnNumber As String = GetPRN(strOrgId, strFinYear, strQtr, strForm)

            If Not String.IsNullOrWhiteSpace(prnNumber) Then
                txtPRN.Text = prnNumber.Trim()

            ElseIf Not String.IsNullOrWhiteSpace(txtPRN.Text) Then
                ' Manual PRN present on screen → save
                Dim manualPrn As String = txtPRN.Text.Trim()
                Dim saved As Boolean = SavePRN(strOrgId, manualPrn, strFinYear, strQtr, strForm)
            Else
                txtPRN.Focus()
                ' Answering No returns before the service is started, leaving focus on the PRN
                ' box.
                Dim ans As DialogResult = MsgBox("PRN Number is not available." & vbCrLf & vbCrLf & "Do you want to continue without PRN Number?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, sProdName)
                If ans = DialogResult.No Then
                    txtPRN.Focus()
                    Exit Sub
                End If
            End If

        Else
            txtPRN.Visible = False
            Label4.Visible = False
        End If
        ' ==================================================
        '  2. START / ENSURE SERVICE
        ' ==================================================
        Try
            Dim tracesBaseUrl As String = Await EnsureTracesServiceRunningAndGetUrlAsync()
            Using client As New HttpClient()
                ' A ten-minute limit allows for slow portal work. An HttpClient timeout surfaces
                ' as TaskCanceledException, which the retry loop does not catch, so it goes
                ' straight to the outer handler.
                client.Timeout = TimeSpan.FromMinutes(10)

                ' PrnNumber is read from the text box at this point, so it holds the stored PRN,
                ' the manually typed one, or whatever text remains if the user chose to continue.
                Dim requestData As New Dictionary(Of String, Object) From {
                    {"UserID", strUserId},
                    {"Pwd", strPwd},
                    {"TAN", TanNo},
                    {"FinancialYear", strFinYear},
                    {"Quarter", strQtr},
                    {"FormNo", strForm},
                    {"PrnNumber", txtPRN.Text},
                    {"BrowserType", strBrowsertype},
                    {"MethodName", "ConsoFileRequest"},
                    {"IsHidden", False},
                    {"XmlData", xmlData}
                }

                Dim serializer As New JavaScriptSerializer()
                Dim jsonBody As String = serializer.Serialize(requestData)

                Dim content As New StringContent(jsonBody, Encoding.UTF8, "application/json")

                Dim response As HttpResponseMessage = Nothing
                Dim attempt As Integer = 0
                Dim ex As Exception = Nothing
                Dim responseBody As String
                ' A connection failure is retried with a fresh StringContent for each attempt. The
                ' counter reaches 15 on the fifteenth failure, so at most 15 posts and 14
                ' one-second waits occur, about 14 seconds, before the last HttpRequestException
                ' is rethrown.
                Do
                    ex = Nothing
                    Try
                        response = Await client.PostAsync(tracesBaseUrl, New StringContent(jsonBody, Encoding.UTF8, "application/json"))
                    Catch exx As HttpRequestException
                        ex = exx
                    End Try
                    ' Any HTTP response ends the loop, including error status codes. The body is
                    ' parsed whatever the status.
                    If response IsNot Nothing Then Exit Do
                    attempt += 1
                    If attempt >= 15 Then Throw ex
                    Await Task.Delay(1000)
                Loop

                responseBody = Await response.Content.ReadAsStringAsync()
                ' A reply without a Success key, or one that is not valid JSON, throws here and is
                ' handled by the outer Catch.
                Dim resultObj As Dictionary(Of String, Object) = serializer.Deserialize(Of Dictionary(Of String, Object))(responseBody)


                If CBool(resultObj("Success")) Then

                    ' 3) If success=true but message says "No challan data found", show popup too
                    Dim msg As String = ""
                    If resultObj.ContainsKey("Message") AndAlso resultObj("Message") IsNot Nothing Then
                        msg = resultObj("Message").ToString().Trim()
                    End If

                    ' Only this exact message, after trimming and ignoring case, produces a popup.
                    ' Other success messages show nothing.
                    If msg.Equals("No challan data found", StringComparison.OrdinalIgnoreCase) Then
                        MsgBox("No challan data found for the selected Organization/FinYear/Form/Quarter.",
                           MsgBoxStyle.Information, sProdName)
                    End If


                Else
                    ' Optional: show popup on failure too (if you want)
                    Dim failMsg As String = ""
                    If resultObj.ContainsKey("Message") AndAlso resultObj("Message") IsNot Nothing Then
                        failMsg = resultObj("Message").ToString()
                    End If
                    ' The service's message goes only to the log, and the user gets a generic
                    ' prompt.
                    WriteTracesLog("TracesConsoFileRequest Method failed. Service message: " & failMsg)
                    MsgBox("Please Try Again")
                End If

            End Using

        Catch ex As Exception
            ' On any exception the helper is killed first, so the next request starts without a
            ' helper left from this run.
            KillTracesapp()
            Dim strStatus As String = ""
            strStatus = ex.Message
            WriteTracesLog("TracesConsoFileRequest Method failed. Service message: " & strStatus)
            MsgBox("Please Try Again")
        End Try

    End Sub

#End Region
#Region "DefaultNoticesSummary"

    ''' <summary>
    ''' Follows the same flow as TracesConsoFileRequest. It sends no TAN, PRN or XML, and names the
    ''' DefaultSummary method.
    ''' </summary>
    Private Async Sub TracesDefaultNoticesSummary()

        Dim strForm As String = CmbForm.Text
        Dim strFinYear As String = CmbFinYear.Text
        Dim strQtr As String = CmbQtr.Text
        Dim strBrowsertype As String = My.Settings.RequestType
        Dim strUserId As String = txtUid.Text
        Dim strPwd As String = txtPwd.Text

        If strUserId.Length = 0 Then
            MsgBox("Please Enter User Id")
            Exit Sub
        End If

        If strPwd.Length = 0 Then
            MsgBox("Please Enter Password")
            Exit Sub
        End If
        ' As above, prerequisites are checked before KillTracesapp runs.
        If Not EnsureDotNetInstalled() Then Exit Sub
        If Not EnsureTracesFilesReady() Then Exit Sub
        Call KillTracesapp()

        ' ==================================================
        '  2. START / ENSURE SERVICE
        ' ==================================================

        Try
            Dim tracesBaseUrl As String = Await EnsureTracesServiceRunningAndGetUrlAsync()

            Using client As New HttpClient()
                client.Timeout = TimeSpan.FromMinutes(10)

                Dim requestData As New Dictionary(Of String, Object) From {
                {"UserID", strUserId},
                {"Pwd", strPwd},
                {"FinancialYear", strFinYear},
                {"Quarter", strQtr},
                {"FormNo", strForm},
                {"BrowserType", strBrowsertype},
                {"MethodName", "DefaultSummary"},
                {"IsHidden", False}
            }

                Dim serializer As New JavaScriptSerializer()
                Dim jsonBody As String = serializer.Serialize(requestData)

                Dim content As New StringContent(jsonBody, Encoding.UTF8, "application/json")

                ' This is the same retry loop: up to 15 posts, one second apart, retried only on
                ' HttpRequestException.
                Dim response As HttpResponseMessage = Nothing
                Dim attempt As Integer = 0
                Dim ex As Exception = Nothing
                Dim responseBody As String
                Do
                    ex = Nothing
                    Try
                        response = Await client.PostAsync(tracesBaseUrl, New StringContent(jsonBody, Encoding.UTF8, "application/json"))
                    Catch exx As HttpRequestException
                        ex = exx
                    End Try
                    If response IsNot Nothing Then Exit Do
                    attempt += 1
                    If attempt >= 15 Then Throw ex
                    Await Task.Delay(1000)
                Loop

                responseBody = Await response.Content.ReadAsStringAsync()
                Dim resultObj As Dictionary(Of String, Object) = serializer.Deserialize(Of Dictionary(Of String, Object))(responseBody)

                ' A successful reply needs no action here, so the user gets no confirmation. Only
                ' failure is reported.
                If CBool(resultObj("Success")) Then
                Else
                    Dim strStatus As String = ""
                    If resultObj.ContainsKey("Message") AndAlso resultObj("Message") IsNot Nothing Then
                        strStatus = resultObj("Message").ToString()
                    End If
                    WriteTracesLog("TracesDefaultNoticesSummary Method failed. Service message: " & strStatus)
                    MsgBox("Please Try Again")
                End If
            End Using

        Catch ex As Exception
            ' As in the consolidated-file request, the helper is stopped before logging and
            ' prompting.
            KillTracesapp()
            Dim strStatus As String = ""
            strStatus = ex.Message
            WriteTracesLog("TracesDefaultNoticesSummary Method failed. Service message: " & strStatus)
            MsgBox("Please Try Again")
        End Try

    End Sub

#End Region

#End Region
#End Region

End Class
