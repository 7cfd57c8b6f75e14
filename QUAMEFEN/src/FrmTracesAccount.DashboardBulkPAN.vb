' Runs two operations of a local service from this form: a dashboard request and a bulk PAN
' verification. Both follow one order: check that the user id and password boxes are filled,
' confirm prerequisites through EnsureDotNetInstalled and EnsureTracesFilesReady, call
' KillTracesapp, get the service URL from EnsureTracesServiceRunningAndGetUrlAsync, then POST a
' JSON request and retry transport failures. TracesBulkPAN first builds a CSV of PAN values from
' the database. After a successful reply it shows the newest CSV through FrmBulkPANResult and then
' deletes both files. Failures go to WriteTracesLog.
Option Compare Text

Imports System.Net.Http
Imports System.Text
Imports System.Web.Script.Serialization
Imports DataAccessLayer.ClsDLDataManager

Partial Public Class FrmTracesAccount
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Sends the "Dashboard" method with the financial year to the service. On Success it returns
    ''' with no message. A reply with Success false is only logged, and exceptions are logged and
    ''' prompt a retry.
    ''' </summary>
    Private Async Sub TracesDashboard()
        Dim sUID As String
        Dim sPwd As String
        Dim sServiceUrl As String
        sUID = txtUid.Text
        sPwd = txtPwd.Text

        If sUID.Length = 0 Then
            MsgBox("Please Enter User Id")
            Exit Sub
        End If

        If sPwd.Length = 0 Then
            MsgBox("Please Enter Password")
            Exit Sub
        End If

        ' Both prerequisite checks run before KillTracesapp and before any request is built. If
        ' either returns False, nothing is stopped or sent.
        If Not EnsureDotNetInstalled() Then
            Exit Sub
        End If

        If Not EnsureTracesFilesReady() Then
            Exit Sub
        End If

        KillTracesapp()

        Try
            sServiceUrl = Await EnsureTracesServiceRunningAndGetUrlAsync()

            Using client As New HttpClient()

                ' A send that runs past ten minutes raises TaskCanceledException. That is not an
                ' HttpRequestException, so the retry loop skips it and the outer Catch handles it.
                client.Timeout = TimeSpan.FromMinutes(10)

                ' MethodName picks the operation on the service side. The other keys carry the
                ' form's values, serialized into one JSON object.
                Dim dataDict As New Dictionary(Of String, Object) From {
                    {"UserID", sUID},
                    {"Pwd", sPwd},
                    {"FinancialYear", CmbFinYear.Text},
                    {"BrowserType", My.Settings.RequestType},
                    {"MethodName", "Dashboard"},
                    {"IsHidden", False}
                }

                Dim serializer As New JavaScriptSerializer()
                Dim jsonData As String = serializer.Serialize(dataDict)

                Dim content As New StringContent(jsonData, Encoding.UTF8, "application/json")

                Dim response As HttpResponseMessage = Nothing
                Dim retryCount As Integer = 0
                Dim requestEx As Exception = Nothing

                ' Tries up to 15 POSTs, waiting one second after each failure before the next. For
                ' example, if every attempt fails, the 15th failure raises retryCount to 15 and
                ' rethrows, after 14 one-second waits. Only the first attempt reuses content; each
                ' retry sends a fresh StringContent built from the same JSON.
                Do
                    ' Cleared on each pass so the exception rethrown after the last attempt
                    ' belongs to that attempt. Exceptions other than HttpRequestException are not
                    ' caught here and leave the loop at once.
                    requestEx = Nothing
                    Try
                        response = Await client.PostAsync(sServiceUrl, If(retryCount = 0, content, New StringContent(jsonData, Encoding.UTF8, "application/json")))
                    Catch ex As HttpRequestException
                        requestEx = ex
                    End Try

                    ' Any response ends the loop, whatever its status code. The body is then
                    ' parsed even for error statuses.
                    If response IsNot Nothing Then
                        Exit Do
                    End If

                    retryCount += 1
                    If retryCount >= 15 Then
                        Throw requestEx
                    End If

                    Await Task.Delay(1000)

                Loop

                Dim sResultJson As String = Await response.Content.ReadAsStringAsync()

                ' The reply must be a JSON object with a "Success" key. A missing key or a
                ' non-boolean value throws, and the outer Catch handles it.
                Dim resultObj As Dictionary(Of String, Object) = serializer.Deserialize(Of Dictionary(Of String, Object))(sResultJson)

                If CBool(resultObj("Success")) Then
                    ' Leaving the Try also disposes the HttpClient through the Using block, so
                    ' success needs no further work here.
                    Exit Try
                End If

                Dim sServiceMessage As String = ""

                ' "Message" is optional in the reply. Without it the log line ends with an empty
                ' service message.
                If resultObj.ContainsKey("Message") AndAlso resultObj("Message") IsNot Nothing Then
                    sServiceMessage = resultObj("Message").ToString()
                End If

                WriteTracesLog("TracesDashboard Method failed. Service message: " & sServiceMessage)

            End Using

        Catch ex As Exception
            ' Handles failures from the URL lookup, the send, the retries and the parsing.
            ' KillTracesapp is called again before logging.
            KillTracesapp()
            Dim sErrorMessage As String = ""
            sErrorMessage = ex.Message
            WriteTracesLog("TracesDashboard Method failed. Service message: " & sErrorMessage)
            MsgBox("Please Try Again")
        End Try
    End Sub

    ''' <summary>
    ''' Queries the organisation's PAN values for the chosen form and year and writes them to
    ''' BulkPan_&lt;year&gt;.csv. It then asks the service to run "BulkPANVerify" and shows the
    ''' newest CSV in the folder as the result.
    ''' </summary>
    Private Async Sub TracesBulkPAN()
        Dim strSQL As String = String.Empty
        Dim strFormNo As String = CmbForm.Text
        Dim strFinYear As String = CmbFinYear.Text
        Dim strQtr As String = CmbQtr.Text
        Dim strOrgID As String = tOrgID.ToString()
        Dim StrRequestType = My.Settings.RequestType
        Dim strUID As String = txtUid.Text
        Dim strPwd As String = txtPwd.Text
        Dim strServiceUrl As String

        If strUID.Length = 0 Then
            MsgBox("Please Enter User Id")
            Exit Sub
        End If

        If strPwd.Length = 0 Then
            MsgBox("Please Enter Password")
            Exit Sub
        End If

        If Not EnsureDotNetInstalled() Then
            Exit Sub
        End If

        If Not EnsureTracesFilesReady() Then
            Exit Sub
        End If

        ' Because of Option Compare Text this comparison ignores case, so "24q" also matches. Form
        ' 24Q takes deductee types 0 and 2; any other form takes type 1. Both exclude the three
        ' placeholder PAN values.
        If strFormNo = "24Q" Then
            strSQL = "Select DISTINCT DM.[Orgid], DM.[DeducteeID],DeducteeCode as [Deductee Code],(FirstName+isnull(MiddleName,'')+isnull(LastName,'')) as [Employee Name],[PAN], IIF(FlagPanVerify = 1, TraceDBName, '') As [Flag] "
            strSQL += " from DeducteeMaster DM INNER JOIN DeducteeTransactions2013 DT ON DM.DeducteeID=DT.DeducteeId "
            strSQL += " where DM.Orgid='" & strOrgID & "' and DeducteeType in (0,2) and Pan not in ('PANNOTAVBL','PANINVALID','PANAPPLIED')"
        Else
            strSQL = "Select DISTINCT DM.[Orgid], DM.[DeducteeID],DeducteeCode as [Deductee Code],(FirstName+isnull(MiddleName,'')+isnull(LastName,'')) as [Reciepent Name],[PAN], IIF(FlagPanVerify = 1, TraceDBName, '') As [Flag] "
            strSQL += " from DeducteeMaster DM INNER JOIN DeducteeTransactions2013 DT ON DM.DeducteeID=DT.DeducteeId "
            strSQL += " where DM.Orgid='" & strOrgID & "' and DeducteeType=1 and Pan not in ('PANNOTAVBL','PANINVALID','PANAPPLIED')"
        End If

        ' Keeps only the first four characters of the year. For example, "2023-24" becomes "2023",
        ' is converted to 2023 and is compared as '2023'.
        strSQL += " AND Finyear='" & CInt(Convert.ToInt16(strFinYear.Substring(0, 4))) & "' "

        Dim bError As Boolean = False
        Dim dtPAN As DataTable = getTable(strSQL, True, bError)

        ' If there are no rows, the method stops here, before any folder or file is created.
        If dtPAN Is Nothing OrElse dtPAN.Rows.Count <= 0 Then
            MsgBox("No PAN records found for the selected criteria.", MsgBoxStyle.Information, sProdName)
            Exit Sub
        End If

        Dim sBulkFolder As String = IO.Path.Combine(Application.StartupPath, "TracesActivity")
        sBulkFolder += "\BulkPANVerify"

        If Not IO.Directory.Exists(sBulkFolder) Then
            IO.Directory.CreateDirectory(sBulkFolder)
        End If

        Dim sBulkFileName As String = "BulkPANVerifyTemplate.csv"
        Dim sExistingFilePath As String = IO.Path.Combine(sBulkFolder, sBulkFileName)

        ' The template is copied from the TracesActivity folder only when the BulkPANVerify copy
        ' is missing. After that, the local copy is kept and reused.
        If Not IO.File.Exists(sExistingFilePath) Then
            Dim sSourceFilePath As String = IO.Path.Combine(IO.Path.Combine(Application.StartupPath, "TracesActivity"), sBulkFileName)
            IO.File.Copy(sSourceFilePath, sExistingFilePath, True)
        End If

        ' The template is copied under a temporary name and moved to BulkPan_<year>.csv. The old
        ' target is deleted first because File.Move throws if the destination already exists.
        Dim sHiddenFileName As String = "BulkPANVerifyTemplate (1).csv"
        Dim sHiddenFilePath As String = IO.Path.Combine(sBulkFolder, sHiddenFileName)
        IO.File.Copy(sExistingFilePath, sHiddenFilePath, True)

        Dim sBulkPANFileName As String = "BulkPan_" & strFinYear & ".csv"
        Dim sBulkPANFilePath As String = IO.Path.Combine(sBulkFolder, sBulkPANFileName)

        If IO.File.Exists(sBulkPANFilePath) Then
            IO.File.Delete(sBulkPANFilePath)
        End If

        IO.File.Move(sHiddenFilePath, sBulkPANFilePath)

        ' Opened with append False, so the template text is replaced. The file gets a "PAN" header
        ' and one trimmed PAN per row; for example, three rows give four lines.
        Using writer As New IO.StreamWriter(sBulkPANFilePath, False, Encoding.GetEncoding("windows-1252"))
            writer.WriteLine("PAN")

            Dim intNoofRows As Integer = 1
            For Each rowPAN As DataRow In dtPAN.Rows
                writer.WriteLine(rowPAN("PAN").ToString().Trim())
            Next
        End Using

        ' The prerequisite checks run again after the file is written and before KillTracesapp and
        ' the request.
        If Not EnsureDotNetInstalled() Then
            Exit Sub
        End If

        If Not EnsureTracesFilesReady() Then
            Exit Sub
        End If

        KillTracesapp()

        Try
            strServiceUrl = Await EnsureTracesServiceRunningAndGetUrlAsync()
            Using client As New HttpClient()

                client.Timeout = TimeSpan.FromMinutes(10)

                ' Besides the login and method name, this request carries the TAN, quarter, form
                ' number and the PRN from txtPRN.
                Dim dataDict As New Dictionary(Of String, Object) From {
                    {"UserID", strUID},
                    {"Pwd", strPwd},
                    {"TAN", TanNo},
                    {"FinancialYear", strFinYear},
                    {"Quarter", strQtr},
                    {"FormNo", strFormNo},
                    {"PrnNumber", txtPRN.Text},
                    {"BrowserType", StrRequestType},
                    {"MethodName", "BulkPANVerify"},
                    {"IsHidden", False}
                }

                Dim serializer As New JavaScriptSerializer()
                Dim jsonData As String = serializer.Serialize(dataDict)

                Dim content As New StringContent(jsonData, Encoding.UTF8, "application/json")

                Dim response As HttpResponseMessage = Nothing
                Dim retryCount As Integer = 0
                Dim requestEx As Exception = Nothing

                Do
                    requestEx = Nothing
                    Try
                        response = Await client.PostAsync(strServiceUrl, If(retryCount = 0, content, New StringContent(jsonData, Encoding.UTF8, "application/json")))
                    Catch ex As HttpRequestException
                        requestEx = ex
                    End Try

                    If response IsNot Nothing Then
                        Exit Do
                    End If

                    retryCount += 1
                    If retryCount >= 15 Then
                        Throw requestEx
                    End If

                    Await Task.Delay(1000)

                Loop

                Dim strResult As String = Await response.Content.ReadAsStringAsync()

                Dim resObj As Dictionary(Of String, Object) = serializer.Deserialize(Of Dictionary(Of String, Object))(strResult)

                ' The result file is taken as the .csv in the folder with the latest last-write
                ' time. The search does not look into subfolders.
                If CBool(resObj("Success")) Then
                    Dim sFolderPath As String = IO.Path.Combine(Application.StartupPath, "TracesActivity\BulkPANVerify")
                    Dim sLatestCsvFilePath As String = Nothing

                    If IO.Directory.Exists(sFolderPath) Then
                        sLatestCsvFilePath = IO.Directory.GetFiles(sFolderPath, "*.csv", IO.SearchOption.TopDirectoryOnly).
                            OrderByDescending(Function(f) IO.File.GetLastWriteTime(f)).
                            FirstOrDefault()
                    End If

                    If Not String.IsNullOrEmpty(sLatestCsvFilePath) Then
                        ' ShowDialog blocks until the result form closes. Only then are the files
                        ' below deleted.
                        Using frmResult As New FrmBulkPANResult()
                            frmResult.CsvFilePath = sLatestCsvFilePath
                            frmResult.ShowDialog(Me)
                        End Using
                    Else
                        MsgBox("PAN verification succeeded, but no result CSV was found.", MsgBoxStyle.Information, sProdName)
                    End If

                    ' Each delete has its own Try, so a failure to remove one file is logged and
                    ' does not stop removal of the other.
                    Try
                        If IO.File.Exists(sBulkPANFilePath) Then
                            IO.File.Delete(sBulkPANFilePath)
                        End If
                    Catch ex As Exception
                        WriteTracesLog("Unable to delete input CSV: " & ex.Message)
                    End Try

                    Try
                        If Not String.IsNullOrEmpty(sLatestCsvFilePath) AndAlso IO.File.Exists(sLatestCsvFilePath) Then
                            IO.File.Delete(sLatestCsvFilePath)
                        End If
                    Catch ex As Exception
                        WriteTracesLog("Unable to delete input CSV: " & ex.Message)
                    End Try
                Else
                    ' A reply with Success false is logged with any service message, and the user
                    ' is asked to try again.
                    Dim sServiceMessage As String = ""
                    If resObj.ContainsKey("Message") AndAlso resObj("Message") IsNot Nothing Then
                        sServiceMessage = resObj("Message").ToString()
                    End If

                    WriteTracesLog("TracesBulkPAN Method failed. Service message: " & sServiceMessage)
                    MsgBox("Please Try Again")
                End If
            End Using

        Catch ex As Exception
            ' Handles failures from the URL lookup, the send, the retries, the parsing or showing
            ' the result. KillTracesapp is called before logging.
            KillTracesapp()
            Dim sErrorMessage As String = ""
            sErrorMessage = ex.Message
            WriteTracesLog("TracesBulkPAN Method failed. Service message: " & sErrorMessage)
            MsgBox("Please Try Again")
        End Try
    End Sub
End Class
