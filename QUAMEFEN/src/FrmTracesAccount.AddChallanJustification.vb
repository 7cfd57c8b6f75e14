' Two form handlers each send one request, to add a challan or to fetch a justification report, to
' a local TRACES service over HTTP. Each reads the selected form, financial year, quarter and
' credentials from the form's controls, checks the prerequisites, stops any running TRACES app and
' builds the challan XML. It then resolves a PRN through GetPRN and SavePRN, posts a JSON body to
' the URL returned by EnsureTracesServiceRunningAndGetUrlAsync with retries, and reacts to the
' reply's Success and Message fields. Both share txtPRN and Label4, whose visibility depends on
' whether any challan XML was built.
Option Compare Text

Imports System.Text
Imports System.Xml
Imports Newtonsoft.Json
Imports System.IO.Compression
Imports System.Runtime.InteropServices
Imports System.Web.Script.Serialization
Imports System.Net.Http
Imports System.Threading.Tasks

Partial Public Class FrmTracesAccount
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Async Sub, so no caller can observe its exceptions; every failure must be caught and
    ''' reported inside, which the outer Try does for the network part.
    ''' </summary>
    Private Async Sub TracesAddChallan()

        Dim sForm As String = CmbForm.Text
        Dim sFinYear As String = CmbFinYear.Text
        Dim sQtr As String = CmbQtr.Text
        ' Sent to the service as BrowserType.
        Dim sReqType As String = My.Settings.RequestType
        Dim sUserId As String = txtUid.Text
        Dim sPassword As String = txtPwd.Text
        Dim sOrgID As String = tOrgID.ToString()
        ' Holds the same text as sFinYear; this copy feeds the XML and PRN lookups, while sFinYear
        ' goes into the request body.
        Dim sNewFinyear As String = CmbFinYear.Text

        ' Only an empty string is rejected; whitespace-only credentials pass this check.
        If sUserId.Length = 0 Then
            MsgBox("Please Enter User Id")
            Exit Sub
        ElseIf sPassword.Length = 0 Then
            MsgBox("Please Enter Password")
            Exit Sub
        End If
        ' Each prerequisite check returns False to abort, so the steps after it run only when all
        ' checks pass.
        If Not EnsureDotNetInstalled() Then Exit Sub

        If Not EnsureTracesFilesReady() Then Exit Sub

        ' Stops any running TRACES app before a new request starts it again.
        KillTracesapp()

        'Revised Challan Code 
        Dim prns As New List(Of String)

        ' prns is passed in empty; the returned XML decides whether the PRN step below runs at
        ' all.
        Dim xml As String = BuildChallanXml(sOrgID, sNewFinyear, sForm, sQtr, prns)

        If Not String.IsNullOrWhiteSpace(xml) Then
            txtPRN.Visible = True
            Label4.Visible = True

            ' A stored PRN wins. Otherwise a PRN typed into txtPRN is saved for this organisation,
            ' year, quarter and form. Otherwise the user must confirm continuing without one.
            Dim prn As String = GetPRN(sOrgID, sNewFinyear, sQtr, sForm)

            If Not String.IsNullOrWhiteSpace(prn) Then
                txtPRN.Text = prn.Trim()
            Else

                If Not String.IsNullOrWhiteSpace(txtPRN.Text) Then

                    Dim enterPRN As String = txtPRN.Text.Trim()

                    ' The save result is not checked; the request goes ahead either way.
                    Dim ok As Boolean = SavePRN(sOrgID, enterPRN, sNewFinyear, sQtr, sForm)

                Else

                    txtPRN.Focus()

                    Dim r As DialogResult = MsgBox("PRN Number is not available." & vbCrLf & vbCrLf & "Do you want to continue without PRN Number?",
                            MsgBoxStyle.YesNo + MsgBoxStyle.Question,
                             sProdName)

                    ' Answering No stops before any network call, leaving focus on the PRN box.
                    If (r = DialogResult.No) Then
                        txtPRN.Focus()
                        Exit Sub
                    End If

                End If

            End If
        Else
            ' With no challan XML there is no PRN to show, and an empty XmlData is still sent.
            txtPRN.Visible = False
            Label4.Visible = False
        End If


        Try
            ' Resolved inside the Try, so a failure to start or find the service is logged and
            ' reported like any network error.
            Dim sUrl As String = Await EnsureTracesServiceRunningAndGetUrlAsync()

            Using httpClient As New HttpClient()
                ' One request may take up to ten minutes. A timeout surfaces as a cancellation
                ' rather than an HttpRequestException, so it is not retried and goes straight to
                ' the outer Catch.
                httpClient.Timeout = TimeSpan.FromMinutes(10)


                ' The JSON keys are the service's contract; MethodName selects the operation.
                Dim requestParams As New Dictionary(Of String, Object)
                requestParams.Add("UserID", sUserId)
                requestParams.Add("Pwd", sPassword)
                requestParams.Add("FinancialYear", sFinYear)
                requestParams.Add("Quarter", sQtr)
                requestParams.Add("FormNo", sForm)
                requestParams.Add("BrowserType", sReqType)
                requestParams.Add("MethodName", "AddChallan")
                requestParams.Add("IsHidden", False)
                requestParams.Add("XmlData", xml)

                Dim jsonSerializer As New JavaScriptSerializer()
                Dim sData = jsonSerializer.Serialize(requestParams)

                Dim content As New StringContent(sData, System.Text.UTF8Encoding.UTF8, "application/json")

                ' Up to 15 attempts, one second apart. If attempts 0 through 14 all fail, attempt
                ' reaches 15 after the last one and lastEx is rethrown after about 14 seconds of
                ' waiting plus request time.
                Const maxRetries As Integer = 15
                Dim response As HttpResponseMessage = Nothing
                Dim attempt As Integer = 0
                Dim lastEx As Exception = Nothing

                Do
                    lastEx = Nothing
                    Try
                        ' A fresh StringContent is built for each retry because the earlier one
                        ' may already be consumed or disposed by the failed send.
                        If attempt > 0 Then content = New StringContent(sData, System.Text.UTF8Encoding.UTF8, "application/json")
                        response = Await httpClient.PostAsync(sUrl, content)

                    Catch ex As HttpRequestException
                        ' Only transport errors are retried. Any HTTP reply, including an error
                        ' status, ends the loop and is parsed below.
                        lastEx = ex
                    End Try

                    If response IsNot Nothing Then
                        Exit Do
                    End If
                    attempt += 1
                    If attempt >= maxRetries Then
                        Throw lastEx
                    End If
                    Await Task.Delay(1000)
                Loop

                Dim ResponseContent As String = Await response.Content.ReadAsStringAsync()

                ' Success must be present in the reply, or the lookup throws and the outer Catch
                ' reports it.
                Dim jsonResponse As Dictionary(Of String, Object) = jsonSerializer.Deserialize(Of Dictionary(Of String, Object))(ResponseContent)
                ' On success this method shows nothing further; only the failure branch has code.
                If CBool(jsonResponse("Success")) Then
                Else
                    Dim message As String = ""
                    If jsonResponse.ContainsKey("Message") AndAlso jsonResponse("Message") IsNot Nothing Then
                        message = jsonResponse("Message").ToString()
                    End If

                    WriteTracesLog("TracesAddChallan Method failed. Service message: " & message)

                    ' This one service message is shown to the user as-is; every other failure
                    ' gets a generic prompt and goes only to the log.
                    If message.IndexOf("is not present in the Quarter dropdown", StringComparison.OrdinalIgnoreCase) >= 0 Then
                        MsgBox(message, vbInformation, sProdName)
                    Else
                        MsgBox("Please Try Again")

                    End If

                    Exit Sub
                End If
            End Using
        Catch ex As Exception
            ' Any exception from service start-up, sending, retries or parsing ends here, after
            ' the TRACES app is stopped.
            KillTracesapp()

            Dim sMesg As String = ""
            sMesg = ex.Message
            WriteTracesLog("TracesAddChallan Method failed. Service message: " & sMesg)

            MsgBox("Please Try Again")
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as TracesAddChallan, with MethodName JustificationReport and a form and year gate
    ''' checked before the credentials.
    ''' </summary>
    Private Async Sub TracesJustificationReport()


        Dim sForm As String = CmbForm.Text
        Dim sFinYear As String = CmbFinYear.Text
        Dim sQtr As String = CmbQtr.Text
        Dim sReqType As String = My.Settings.RequestType
        Dim sUserId As String = txtUid.Text
        Dim sPassword As String = txtPwd.Text
        Dim sOrgID As String = tOrgID.ToString()

        ' Option Compare Text makes these comparisons ignore case, so a form entered as "24q" also
        ' counts as 24Q.
        If sFinYear = "2026-27" AndAlso sForm <> "24Q" Then
            MsgBox("Traces do not provide Justification Report for the selected form and Year")
            Exit Sub
        End If

        If sUserId.Length = 0 Then
            MsgBox("Please Enter User Id")
            Exit Sub
        ElseIf sPassword.Length = 0 Then
            MsgBox("Please Enter Password")
            Exit Sub
        End If
        If Not EnsureDotNetInstalled() Then
            Exit Sub
        End If
        If Not EnsureTracesFilesReady() Then Exit Sub
        KillTracesapp()
        'Now to make the Challan XML


        'revised new
        Dim prns As New List(Of String)

        ' Uses sFinYear directly for the XML and PRN, since this method keeps no separate copy of
        ' the year.
        Dim xml As String = BuildChallanXml(sOrgID, sFinYear, sForm, sQtr, prns)

        If Not String.IsNullOrWhiteSpace(xml) Then
            txtPRN.Visible = True
            Label4.Visible = True

            Dim prn As String = GetPRN(sOrgID, sFinYear, sQtr, sForm)

            If Not String.IsNullOrWhiteSpace(prn) Then
                txtPRN.Text = prn.Trim()
            Else

                If Not String.IsNullOrWhiteSpace(txtPRN.Text) Then

                    Dim enterPRN As String = txtPRN.Text.Trim()

                    Dim ok As Boolean = SavePRN(sOrgID, enterPRN, sFinYear, sQtr, sForm)

                Else

                    txtPRN.Focus()

                    Dim r As DialogResult = MsgBox("PRN Number is not available." & vbCrLf & vbCrLf & "Do you want to continue without PRN Number?",
                            MsgBoxStyle.YesNo + MsgBoxStyle.Question,
                             sProdName)

                    If (r = DialogResult.No) Then
                        txtPRN.Focus()
                        Exit Sub
                    End If

                End If

            End If
        Else
            txtPRN.Visible = False
            Label4.Visible = False
        End If
        'end new code

        Try
            ' From here on the retry loop and its limits match TracesAddChallan exactly.
            Dim sUrl As String = Await EnsureTracesServiceRunningAndGetUrlAsync()
            Using httpClient As New HttpClient()

                httpClient.Timeout = TimeSpan.FromMinutes(10)

                Dim requestParams As New Dictionary(Of String, Object)
                requestParams.Add("UserID", sUserId)
                requestParams.Add("Pwd", sPassword)
                requestParams.Add("FinancialYear", sFinYear)
                requestParams.Add("Quarter", sQtr)
                requestParams.Add("FormNo", sForm)
                requestParams.Add("BrowserType", sReqType)
                requestParams.Add("MethodName", "JustificationReport")
                requestParams.Add("IsHidden", False)
                requestParams.Add("XmlData", xml)

                Dim jsonSerializer As New JavaScriptSerializer()
                Dim sData = jsonSerializer.Serialize(requestParams)

                Dim content As New StringContent(sData, System.Text.UTF8Encoding.UTF8, "application/json")
                Const maxRetries As Integer = 15
                Dim response As HttpResponseMessage = Nothing
                Dim attempt As Integer = 0
                Dim lastEx As Exception = Nothing

                Do
                    lastEx = Nothing
                    Try
                        If attempt > 0 Then content = New StringContent(sData, System.Text.UTF8Encoding.UTF8, "application/json")
                        response = Await httpClient.PostAsync(sUrl, content)

                    Catch ex As HttpRequestException
                        lastEx = ex
                    End Try

                    If response IsNot Nothing Then
                        Exit Do
                    End If
                    attempt += 1
                    If attempt >= maxRetries Then
                        Throw lastEx
                    End If
                    Await Task.Delay(1000)
                Loop

                Dim ResponseContent As String = Await response.Content.ReadAsStringAsync()

                Dim jsonResponse As Dictionary(Of String, Object) = jsonSerializer.Deserialize(Of Dictionary(Of String, Object))(ResponseContent)

                ' A successful reply can still carry the no-data message, which is the only
                ' success case that shows a message box.
                If CBool(jsonResponse("Success")) Then


                    Dim sMesg As String = ""
                    If jsonResponse.ContainsKey("Message") AndAlso jsonResponse("Message") IsNot Nothing Then
                        sMesg = jsonResponse("Message").ToString().Trim()
                    End If

                    ' The message is trimmed before an ordinal case-insensitive match, so
                    ' surrounding spaces in the reply do not hide it.
                    If sMesg.Equals("No challan data found", StringComparison.OrdinalIgnoreCase) Then
                        MsgBox("No challan data found for the selected Organization/FinYear/Form/Quarter.", vbInformation, sProdName)
                    End If

                Else
                    ' Unlike TracesAddChallan, a service-reported failure here also stops the
                    ' TRACES app.
                    KillTracesapp()


                    Dim message As String = ""
                    If jsonResponse.ContainsKey("Message") AndAlso jsonResponse("Message") IsNot Nothing Then
                        message = jsonResponse("Message").ToString()
                    End If

                    WriteTracesLog("JustificationReport failed. Service message: " & message)
                    MsgBox("Please Try Again")
                    Exit Sub
                End If
            End Using

        Catch ex As Exception
            ' Catches transport failures after all retries, timeouts and parsing errors, then
            ' stops the TRACES app and logs the exception text.
            KillTracesapp()
            Dim sMesg As String = ""
            sMesg = ex.Message
            WriteTracesLog("JustificationReport failed. Service message: " & sMesg)

            MsgBox("Please Try Again")

        End Try

    End Sub
End Class
