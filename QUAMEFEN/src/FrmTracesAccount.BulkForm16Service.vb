' Runs a bulk Form 16, 16A or 27D request through a separate TracesAutomation process. The method
' first checks the credentials, builds challan XML and a PAN list, and settles the PRN. It then
' writes the PAN list to a CSV named after the request, year and organisation. Last, it posts
' everything as JSON to the automation process's local HTTP endpoint and shows the outcome. The
' endpoint's port is read from a port file that the process writes after it starts. Option Compare
' Text makes the plain "=" string tests below case-insensitive.
Option Compare Text

Imports System.Threading
Imports System.Security.Permissions
Imports System.IO
Imports System.Text
Imports System.Web.Script.Serialization
Imports System.Net.Http

Partial Public Class FrmTracesAccount
    Inherits Telerik.WinControls.UI.RadForm

	''' <summary>
	''' Order matters: the XML and PAN list must exist before the CSV is written, and the CSV must
	''' exist before the service is called.
	''' </summary>
	Private Async Sub TracesBulkForm1616A27D()
        ' bulk pan file change on 27/08/2024
        Dim Challanform As String = CmbForm.Text
        Dim Challanyear As String = CmbFinYear.Text
        Dim Challanquarter As String = CmbQtr.Text
        Dim OrgId As String = tOrgID.ToString()
        Dim BrowserType As String = My.Settings.RequestType
        Dim UserID As String = txtUid.Text
        Dim Password As String = txtPwd.Text

        ' Blank credentials stop the method before any file or process work.
        If UserID.Length = 0 Then
            MsgBox("Please Enter User Id")
            Return
        ElseIf Password.Length = 0 Then
            MsgBox("Please Enter Password")
            Return
        End If

        If EnsureDotNetInstalled() = False Then Return
        If EnsureTracesFilesReady() = False Then Return

        ' Stops any running automation so the new run starts fresh; the service is started again
        ' later if it is not running.
        KillTracesapp()
        Dim voApprovedPanList As New List(Of String)()

        ' The same list object is later written to the CSV after its header; if nothing is added
        ' to it here, the CSV holds only "S.No,PAN".
        Dim sXml As String = BuildChallanXml(OrgId, Challanyear, Challanform, Challanquarter, voApprovedPanList)

        If String.IsNullOrWhiteSpace(sXml) = False Then
            txtPRN.Visible = True
            Label4.Visible = True
            ' A stored PRN wins over what is typed. A typed PRN is saved when none is stored. With
            ' neither, the user must confirm going on without one.
            Dim sPrnNumber As String = GetPRN(OrgId, Challanyear, Challanquarter, Challanform)
            If String.IsNullOrWhiteSpace(sPrnNumber) = False Then
                txtPRN.Text = sPrnNumber.Trim()
            ElseIf String.IsNullOrWhiteSpace(txtPRN.Text) = False Then
                Dim sPrn As String = txtPRN.Text.Trim()
                Dim bSavePrn As Boolean = SavePRN(OrgId, sPrn, Challanyear, Challanquarter, Challanform)
            Else
                txtPRN.Focus()
                Dim Choice As DialogResult = MsgBox("PRN Number is not available." + vbCrLf + vbCrLf + "Do you want to continue without PRN Number?", vbYesNo + vbQuestion, sProdName)
                If Choice = Windows.Forms.DialogResult.No Then
                    txtPRN.Focus()
                    Exit Sub
                End If
            End If
        Else
            txtPRN.Visible = False
            Label4.Visible = False
        End If

        Dim RequestType As String = CmbRequest.Text
        ' Maps the combo text to the service method name; any other text is sent unchanged as the
        ' method name and in the file name.
        If RequestType = "Bulk Form 16 File" Then
            RequestType = "Form16"
        ElseIf RequestType = "Bulk Form 16A File" Then
            RequestType = "Form16A"
        ElseIf RequestType = "Bulk Form 27D File" Then
            RequestType = "Form27D"
        End If

        Dim tracesFolder As String = Path.Combine(Application.StartupPath, "TracesActivity")
        tracesFolder += "\" + "BulkForm1616A27D"
        If Directory.Exists(tracesFolder) = False Then
            Directory.CreateDirectory(tracesFolder)
        End If

        Dim sourceFileName As String = "bulk_pan.csv"
        Dim sourceCsv As String = Path.Combine(tracesFolder, sourceFileName)

        ' The first run seeds this folder from the master bulk_pan.csv one level up.
        If File.Exists(sourceCsv) = False Then
            Dim masterPanCsv As String = Path.Combine(Path.Combine(Application.StartupPath, "TracesActivity"), sourceFileName)
            File.Copy(masterPanCsv, sourceCsv, True)
        End If

        ' The copy goes to a scratch name and is then moved to the final name. The old final file
        ' is deleted first, because File.Move fails when the destination exists.
        Dim strDate As String = "bulk_pan (1).csv"
        Dim dateCsv As String = Path.Combine(tracesFolder, strDate)
        File.Copy(sourceCsv, dateCsv, True)

        ' For example, RequestType "Form16", year "2023-24" and OrgId "5" give
        ' "Form16_2023-24_5.csv".
        Dim finalFileName As String = RequestType + "_" + Challanyear + "_" + OrgId + ".csv"
        Dim finalCsv As String = Path.Combine(tracesFolder, finalFileName)

        If File.Exists(finalCsv) Then
            File.Delete(finalCsv)
        End If

        File.Move(dateCsv, finalCsv)

        ' Opened without append, so the copied contents are replaced by the header and one
        ' numbered row per PAN, such as "1,<pan>" and then "2,<pan>".
        Using writer As New StreamWriter(finalCsv, False, Encoding.GetEncoding("windows-1252"))
            writer.WriteLine("S.No,PAN")
            Dim rowCount As Integer = 1
            For Each pan As String In voApprovedPanList
                writer.WriteLine(String.Format("{0},{1}", rowCount, pan.Trim()))
                rowCount += 1
            Next
        End Using

        ' header csv change on 27/08/2024
        Try
            Dim sTracesServiceUrl As String = Await EnsureTracesServiceRunningAndGetUrlAsync()
            Using client As New HttpClient()
                ' Ten minutes allows for a long automation run inside the single request.
                client.Timeout = TimeSpan.FromMinutes(10)

                Dim request As New Dictionary(Of String, Object)()
                request.Add("UserID", UserID)
                request.Add("Pwd", Password)
                request.Add("TAN", TanNo)
                request.Add("FinancialYear", Challanyear)
                request.Add("Quarter", Challanquarter)
                request.Add("FormNo", Challanform)
                request.Add("PrnNumber", txtPRN.Text)
                request.Add("BrowserType", BrowserType)
                request.Add("MethodName", RequestType)
                request.Add("OrgId", OrgId)
                request.Add("IsHidden", False)
                request.Add("XmlData", sXml)

                Dim serializer As New JavaScriptSerializer()
                Dim json As String = serializer.Serialize(request)
                Dim content As New StringContent(json, Encoding.UTF8, "application/json")
                Dim response As HttpResponseMessage = Nothing
                Dim retryCount As Integer = 0
                Dim lastError As Exception = Nothing
                ' Only HttpRequestException is retried, up to 15 attempts one second apart, which
                ' lets the freshly started service begin listening. Other exceptions, including a
                ' timeout, go straight to the outer Catch. Any HTTP status, even an error code,
                ' ends the loop.
                While response Is Nothing AndAlso retryCount < 15
                    lastError = Nothing
                    Try
                        response = Await client.PostAsync(sTracesServiceUrl, New StringContent(json, Encoding.UTF8, "application/json"))
                    Catch ex As HttpRequestException
                        lastError = ex
                    End Try
                    If response Is Nothing Then
                        retryCount += 1
                        If retryCount >= 15 Then
                            Throw lastError
                        End If
                        Await Task.Delay(1000)
                    End If
                End While
                ' The reply must be a JSON object with a "Success" key; if the key is missing, the
                ' lookup throws into the outer Catch.
                Dim resultJson As String = Await response.Content.ReadAsStringAsync()
                Dim result As Dictionary(Of String, Object) = serializer.Deserialize(Of Dictionary(Of String, Object))(resultJson)

                If CBool(result("Success")) Then
                    Dim sMsg As String = ""
                    If result.ContainsKey("Message") AndAlso result("Message") IsNot Nothing Then
                        sMsg = result("Message").ToString().Trim()
                    End If

                    If sMsg.Equals("No challan data found", StringComparison.OrdinalIgnoreCase) Then
                        MsgBox("No challan data found for the selected Organization/FinYear/Form/Quarter.", vbInformation, sProdName)
                    End If
                Else
                    ' On a reported failure the automation is stopped before the message is logged
                    ' and shown.
                    KillTracesapp()

                    Dim sClassMsg As String = ""
                    If result.ContainsKey("Message") AndAlso result("Message") IsNot Nothing Then
                        sClassMsg = result("Message").ToString()
                    End If

                    WriteTracesLog("Automation failed. Service message: " + sClassMsg)

                    ' Known "no data" messages are shown as sent; anything else gets a generic
                    ' retry prompt.
                    If sClassMsg.IndexOf("No Data Available", StringComparison.OrdinalIgnoreCase) >= 0 OrElse sClassMsg.IndexOf("is not available on TRACES", StringComparison.OrdinalIgnoreCase) >= 0 Then
                        MsgBox(sClassMsg, vbInformation, sProdName)
                    Else
                        MsgBox("Please Try Again")
                    End If
                End If
            End Using
        Catch Ex As Exception
            ' Failures from the service lookup, the HTTP call or parsing all end here: the process
            ' is stopped, the error logged, and the user asked to retry.
            KillTracesapp()

            Dim sMesg As String = ""
            sMesg = Ex.Message

            WriteTracesLog("TracesBulkForm1616A27D Method failed. Service message: " + sMesg)

            MsgBox("Please Try Again")
        End Try
    End Sub

    ''' <summary>
    ''' A stale port file is deleted only when no TracesAutomation process is running, so a port
    ''' left by an earlier run is not read. A running process keeps its file. The file is then
    ''' polled every 250 ms. After 20 failed checks, about 4.75 s, it gives up. A read error, for
    ''' example while the file is being written, leaves the text empty so the check simply fails and
    ''' repeats.
    ''' </summary>
    Private Async Function EnsureTracesServiceRunningAndGetUrlAsync() As Task(Of String)
        If Process.GetProcessesByName("TracesAutomation").Length = 0 Then
            Try
                If File.Exists(TracesPortFile) Then
                    File.Delete(TracesPortFile)
                End If
            Catch ex As Exception
            End Try

            Dim ProcessStartInfo As New ProcessStartInfo()
            ProcessStartInfo.FileName = TracesAutomationExe
            ProcessStartInfo.WorkingDirectory = TracesAutomationFolder
            ProcessStartInfo.UseShellExecute = False
            ProcessStartInfo.CreateNoWindow = True
            ProcessStartInfo.WindowStyle = ProcessWindowStyle.Hidden
            Process.Start(ProcessStartInfo)
        End If

        Dim nPort As Integer = 0
        Dim nWait As Integer = 0
        While True
            If File.Exists(TracesPortFile) Then
                Dim sPort As String = ""
                Try
                    sPort = File.ReadAllText(TracesPortFile).Trim()
                Catch ex As Exception
                End Try
                If Integer.TryParse(sPort, nPort) AndAlso nPort > 0 Then
                    Exit While
                End If
            End If

            nWait += 1
            If nWait >= 20 Then
                Throw New Exception("Traces automation service did not report a port in time. Please try again.")
            End If

            Await Task.Delay(250)
        End While

        Return "http://localhost:" & nPort & "/api/traces/login/"
    End Function
End Class
