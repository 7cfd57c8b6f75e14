' Handles the request and setup side of this TRACES account form. Changing the financial year,
' form or quarter looks up the stored token number (PRN) and shows it. The request button saves
' the selections, dispatches to a handler routine or a child dialog, then blocks until no
' GetCsiApp process remains. Other routines build a challan XML from the challan and deductee
' tables, read and store PRNs, end automation processes and browsers, unpack the TracesActivity
' folder, append to its log and check for the .NET runtime. Option Compare Text makes every "="
' string test here case-insensitive, including the request-type dispatch.
Option Compare Text
Imports System.Management
Imports System.IO.Compression
Imports Telerik.WinControls
Imports Newtonsoft.Json.Linq
Imports System.Data.OleDb
Imports Telerik.WinControls.UI
Imports Microsoft.Win32


Partial Public Class FrmTracesAccount
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs when any of the three combos changes, so the PRN box follows the current year, form and
    ''' quarter together. The year is passed unquoted and the quarter as the combo text.
    ''' </summary>
    Private Sub CmbQtr_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CmbFinYear.SelectedIndexChanged, CmbForm.SelectedIndexChanged, CmbQtr.SelectedIndexChanged
        Try
            ' For "2013-14" the split gives x(0) = "2013", which is the value used in the FinYear
            ' condition.
            Dim x As String() = CmbFinYear.Text.ToString.Split("-")
            PrnNo = DataAccessLayer.ClsDLDataManager.GetScalarValue("Select TokenNo From PreviousTokenNo Where OrgID = '" + Replace(Me.tOrgID, "'", "''") + "' AND FinYear =  " + x(0) + " " & _
                                                                   " AND FormCode = '" + Replace(CmbForm.Text.ToString(), "'", "''") + "' AND Quarter= '" + Replace(CmbQtr.Text.ToString(), "'", "''") + "'")

        Catch ex As Exception

        End Try

        ' Sits outside the Try, so when the lookup throws, PrnNo keeps its earlier value and that
        ' value is still shown.
        txtPRN.Text = PrnNo

    End Sub

    Private Sub BtnReq_Click(sender As Object, e As EventArgs) Handles BtnReq.Click

        ' The selections are saved before the connection check, so they persist even when no
        ' request is sent.
        My.Settings.TracesRequestFor = CmbRequest.Text
        My.Settings.TracesFinYear = CmbFinYear.Text
        My.Settings.TracesFormNo = CmbForm.Text
        My.Settings.TracesQtr = CmbQtr.Text
        My.Settings.Save()

        ' Ends any GetCsiApp left from an earlier request before a new one starts.
        modCommon.KillGetCSIapp()

        ' With no connection nothing is dispatched, but the wait loop below still runs.
        If IsConnectionAvailable() = True Then
            Dim runScrapp As New ProcessStartInfo()
            runScrapp.FileName = Application.StartupPath & "\GetCsiApp.exe"

            ' Each branch matches the combo's item text as spelled. Under Option Compare Text the
            ' letter case does not matter.
            If CmbRequest.Text = "Dashboard" Then
                TracesDashboard()
            ElseIf CmbRequest.Text = "Bulk Pan Varification" Then
                TracesBulkPAN()
            ElseIf CmbRequest.Text = "Conso File Request" Then
                TracesConsoFileRequest()
            ElseIf CmbRequest.Text = "Bulk Form 16 File" Or CmbRequest.Text = "Bulk Form 16A File" Or CmbRequest.Text = "Bulk Form 27D File" Then
                TracesBulkForm1616A27D()
            ElseIf CmbRequest.Text = "Justification Report" Then
                TracesJustificationReport()
            ElseIf CmbRequest.Text = "197 Certificate Validation" Then

                ' The dialog gets the organisation, selections, credentials and the PRN shown on
                ' this form. ShowDialog is modal, so this branch continues only after the dialog
                ' closes.
                Dim _FrmCert As New FrmCert
                _FrmCert.tOrgidP = tOrgID.ToString()
                _FrmCert.FinYear = CmbFinYear.Text
                _FrmCert.FormType = CmbForm.Text
                _FrmCert.TanNo = TanNo
                _FrmCert.UserID = txtUid.Text
                _FrmCert.Pwd = txtPwd.Text
                _FrmCert.Qtr = CmbQtr.Text
                _FrmCert.PrnNo = txtPRN.Text
                _FrmCert.ShowDialog(Me)

                ' Brings this form back to the front once the modal child closes.
                Me.BringToFront()
                Me.Activate()

            ElseIf CmbRequest.Text = "Challan Status" Then
                Dim FrmCha As New FrmChallan
                FrmCha.tOrgidP = tOrgID.ToString()
                FrmCha.FinYear = CmbFinYear.Text
                FrmCha.FormType = CmbForm.Text
                FrmCha.TanNo = TanNo
                FrmCha.UserID = txtUid.Text
                FrmCha.Pwd = txtPwd.Text
                FrmCha.PrnNo = txtPRN.Text
                FrmCha.Qtr = CmbQtr.Text
                FrmCha.ShowDialog(Me)

                Me.BringToFront()
                Me.Activate()

            ElseIf CmbRequest.Text = "Default Notices Summary" Then
                TracesDefaultNoticesSummary()
            ElseIf CmbRequest.Text = "Add Challan" Then
                TracesAddChallan()
            End If


        End If

        ' Polls once a second on the UI thread until no GetCsiApp process exists, so the click
        ' returns only after the helper has exited.
        Dim procName As String = "GetCsiApp"
        Dim getProcess() As System.Diagnostics.Process
        getProcess = System.Diagnostics.Process.GetProcessesByName("GetCsiApp")

        If getProcess.Length >= 0 Then
            While System.Diagnostics.Process.GetProcessesByName(procName).Length <> 0
                Threading.Thread.Sleep(1000)
            End While
        End If

    End Sub
    ''' <summary>
    ''' Picks one challan for the org, year, form and quarter and returns it as an XML string for
    ''' the challan request. When any challans have challan_status_indic = 1, only those are
    ''' considered. The challans are ranked by how many distinct (TotalTaxDeposited, PAN) pairs
    ''' their deductee rows hold. The first challan with at least one pair supplies the challan
    ''' fields and up to three PAN/amount pairs, and all its PANs are appended to panList. For
    ''' example, "2013-14" and "Q3" give yearInt 2013, the 2013 tables and Ch_Qtr = 3. The result is
    ''' an empty string when no challan qualifies.
    ''' </summary>
    Private Function BuildChallanXml(tOrgID As String, FinYearVal As String, FormTypeVal As String, QtrVal As String, ByRef panList As List(Of String)) As String
        Dim yearInt As Integer = Val(FinYearVal.Substring(0, 4))
        Dim qtrInt As Integer = Val(Replace(QtrVal, "Q", ""))
        ' Years from 2013 onward read the 2013 challan and deductee tables. Earlier years read the
        ' older ones.
        Dim headTable As String = IIf(yearInt >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit")
        Dim dedTable As String = IIf(yearInt >= 2013, "DeducteeTransactions2013", "DeducteeTransactions")

        Dim ds As DataTable = Nothing
        Dim cnt As Integer = Val(DataAccessLayer.ClsDLDataManager.GetScalarValue("Select Count(ChallanID) From " + headTable + " Where OrgID = '" + Replace(tOrgID, "'", "''") + "' AND FinYear = " & yearInt & "" & _
                                                              " AND FormCode = '" + Replace(FormTypeVal, "'", "''") + "' AND Ch_Qtr = " & qtrInt & " AND challan_status_indic = 1"))
        ' A nonzero count of flagged challans restricts the selection to them. Otherwise every
        ' challan of the quarter is taken.
        If cnt > 0 Then
            ds = DataAccessLayer.ClsDLDataManager.getTable("Select ChallanID, ChallanNo, BsrCode, DateDeposit, TaxActuallyDeposited From " + headTable + " Where OrgID = '" + Replace(tOrgID, "'", "''") + "' AND FinYear = " & yearInt & "" & _
                                                           " AND FormCode = '" + Replace(FormTypeVal, "'", "''") + "' AND Ch_Qtr = " & qtrInt & " AND challan_status_indic = 1", True, False)
        Else
            ds = DataAccessLayer.ClsDLDataManager.getTable("Select ChallanID, ChallanNo, BsrCode, DateDeposit, TaxActuallyDeposited From " + headTable + " Where OrgID = '" + Replace(tOrgID, "'", "''") + "' AND FinYear = " & yearInt & "" & _
                                                      " AND FormCode = '" + Replace(FormTypeVal, "'", "''") + "' AND Ch_Qtr = " & qtrInt, True, False)

        End If

        If ds Is Nothing OrElse ds.Rows.Count = 0 Then Return String.Empty
        ' The new column lands at index 5, after the five selected columns, and is read later as
        ' g(5).
        ds.Columns.Add("DistCountDD", Type.GetType("System.Int64"))


        For ctr As Integer = 0 To ds.Rows.Count - 1
            ' Counts the distinct (TotalTaxDeposited, PAN) pairs linked to this challan through
            ' DeducteeMaster.
            Dim cnt1 As Integer = Val(DataAccessLayer.ClsDLDataManager.GetScalarValue("Select Count(*) As Count_Ded_Dis From (Select Distinct A.TotalTaxDeposited, B.Pan From " + dedTable + " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" + Replace(tOrgID, "'", "''") + "' AND A.ChallanID = '" + ds.Rows(ctr)(0).ToString() + "') As T"))
            ds.Rows(ctr)("DistCountDD") = cnt1
        Next
        ds.AcceptChanges()

        Dim ds1 As New DataView(ds)
        Try
            ' The descending sort puts the challan with the most pairs first. If setting Sort
            ' throws, the rows keep their query order.
            ds1.Sort = "DistCountDD DESC"
        Catch : End Try


        Dim ChNo As String = "", BsrCode As String = "", ChallanDate As String = "", TdsCann As String = ""
        Dim Pan1 As String = "", Amt1 As String = "", Pan2 As String = "", Amt2 As String = "", Pan3 As String = "", Amt3 As String = ""

        Dim chaOK As Boolean = False
        ' The loop stops at the first challan with one or more pairs. With the sort in place, a
        ' zero on the first row means every row is zero, and the function returns empty.
        For Each g As DataRowView In ds1
            ChNo = g(1).ToString()
            ChallanDate = Format(DateValue(g(3)), "dd-MMM-yyyy")
            BsrCode = g(2).ToString()
            ' The final False turns off digit grouping, so 12500 becomes "12500.00".
            TdsCann = FormatNumber(Val(g(4).ToString()), 2, , , False)

            If Val(g(5)) >= 1.0 Then
                chaOK = True

                Dim ds2 As DataTable = DataAccessLayer.ClsDLDataManager.getTable("Select Distinct A.TotalTaxDeposited, B.Pan From " + dedTable + " A, DeducteeMaster B Where B.DeducteeId= A.DeducteeID AND A.OrgID = '" + Replace(tOrgID, "'", "''") + "' AND ChallanID = '" + g(0).ToString() + "'", True, False)
                Dim ctr1 As Integer = 0
                If ds2.Rows.Count > 0 Then
                    For Each erc As DataRow In ds2.Rows
                        ' Every PAN of the chosen challan goes into the caller's list, though only
                        ' the first three rows fill Pan1 to Pan3.
                        panList.Add(erc(1).ToString)
                        If (ctr1 = 0) Then
                            Pan1 = erc(1).ToString()
                            Amt1 = FormatNumber(Val(erc(0).ToString()), 2, , , False)
                        ElseIf (ctr1 = 1) Then
                            Pan2 = erc(1).ToString()
                            Amt2 = FormatNumber(Val(erc(0).ToString()), 2, , , False)
                        ElseIf (ctr1 = 2) Then
                            Pan3 = erc(1).ToString()
                            Amt3 = FormatNumber(Val(erc(0).ToString()), 2, , , False)
                        End If
                        ctr1 = ctr1 + 1
                    Next
                End If
            End If

            If chaOK = True Then Exit For
        Next

        If chaOK = False Then Return String.Empty

        ' The PRN comes from the text box. Pan2, Amt2, Pan3 and Amt3 stay as empty tags when the
        ' challan has fewer than three pairs.
        Dim xmlres As String = "<xml><PrnNo>" + txtPRN.Text + "</PrnNo><BsrCode>" + BsrCode + "</BsrCode><ChallanDate>" + ChallanDate + "</ChallanDate><ChallanNo>" + ChNo + "</ChallanNo><BookEntry>Yes</BookEntry><TdsAmt>" + TdsCann + "</TdsAmt><Pan1>" + Pan1 + "</Pan1><Amt1>" + Amt1 + "</Amt1><Pan2>" + Pan2 + "</Pan2><Amt2>" + Amt2 + "</Amt2><Pan3>" + Pan3 + "</Pan3><Amt3>" + Amt3 + "</Amt3></xml>"
        Return xmlres
    End Function

    ''' <summary>
    ''' Normalises the keys before the lookup: "2013-14" becomes "2013", and "Q2" keeps only its
    ''' digits, giving "2". It returns the trimmed first matching TokenNo. When there is no row, a
    ''' null value or an error, it returns an empty string, and an error is also logged.
    ''' </summary>
    Private Function GetPRN(orgId As String, finYear As String, quarter As String, formCode As String) As String
        Try
            Dim cleanFinYear As String = finYear.Split("-")(0).Trim()
            Dim cleanQuarter As String = quarter
            Dim quarterNumber As String = New String(cleanQuarter.Where(Function(c) Char.IsDigit(c)).ToArray())
            Dim cmd As String = "SELECT TOP 1 TokenNo FROM PreviousTokenNo " &
                            "WHERE Orgid = '" & orgId.Replace("'", "''") & "' " &
                            "AND Finyear = '" & cleanFinYear.Replace("'", "''") & "' " &
                            "AND Quarter = '" & quarterNumber.Replace("'", "''") & "' " &
                            "AND FormCode = '" & formCode.Replace("'", "''") & "'"
            Dim result As Object = DataAccessLayer.ClsDLDataManager.GetScalarValue(cmd)
            If Not result Is Nothing AndAlso Not IsDBNull(result) Then
                GetPRN = result.ToString().Trim()
            Else
                GetPRN = String.Empty
            End If
        Catch ex As Exception
            WriteTracesLog("GetPRN failed: " & ex.Message)
            GetPRN = String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Stores the token with SelFlag 'Y', using the same year and quarter normalisation as GetPRN
    ''' so that GetPRN can find the row again. It returns False after logging when the insert
    ''' throws.
    ''' </summary>
    Private Function SavePRN(orgId As String, tokenNo As String, finYear As String, quarter As String, formCode As String) As Boolean
        Try
            Dim qf As String = finYear.Split("-")(0).Trim()
            Dim cleanQuarter As String = quarter
            Dim quarterNumber As String = New String(cleanQuarter.Where(Function(c) Char.IsDigit(c)).ToArray())
            Dim cmd4 As String = "INSERT INTO PreviousTokenNo (OrgId, Tokenno, FormCode, SelFlag, Finyear, Quarter) " &
                            "VALUES ('" & orgId.Replace("'", "''") & "', '" & tokenNo.Replace("'", "''") & "', '" & formCode.Replace("'", "''") & "', 'Y', '" & qf.Replace("'", "''") & "', '" & quarterNumber.Replace("'", "''") & "')"
            DataAccessLayer.ClsDLDataManager.executequery(cmd4, True)
            SavePRN = True
        Catch ex As Exception
            WriteTracesLog("SavePRN failed: " & ex.Message)
            SavePRN = False
        End Try
    End Function
    ''' <summary>
    ''' Force-ends every TracesAutomation process and ignores per-process failures, then ends the
    ''' automated browsers.
    ''' </summary>
    Public Sub KillTracesapp()

        For Each p In System.Diagnostics.Process.GetProcessesByName("TracesAutomation")
            Try
                p.Kill() ' tries to kill the process
            Catch
                ' there was a problem killing the process
            End Try
        Next

        KillAutomatedBrowser()
        ' Gives the ended processes half a second before the log file is deleted.
        System.Threading.Thread.Sleep(500)

        ' This is the same file WriteTracesLog appends to, so removing it starts the next run with
        ' an empty log.
        Dim logPath As String = System.IO.Path.Combine(Application.StartupPath, "TracesActivity", "TracesLog", "LogfileExe.txt")
        If System.IO.File.Exists(logPath) Then
            Try
                System.IO.File.Delete(logPath)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Lists the Chrome and Edge browser and driver processes through WMI. Every driver process is
    ''' ended. A browser is ended only when its command line carries an automation flag, a
    ''' remote-debugging port or the TracesBrowserProfile name.
    ''' </summary>
    Private Sub KillAutomatedBrowser()
        Try
            Dim query As String = "SELECT ProcessId, Name, CommandLine FROM Win32_Process " & _
                                  "WHERE Name = 'chrome.exe' OR Name = 'msedge.exe' " & _
                                  "OR Name = 'chromedriver.exe' OR Name = 'msedgedriver.exe'"
            Using searcher As New Management.ManagementObjectSearcher(query)
                Dim moc As Management.ManagementObjectCollection = searcher.Get()
                For Each mo As Management.ManagementObject In moc
                    Dim procName As String = Convert.ToString(mo("Name"))
                    ' An unreadable command line converts to an empty string, so that browser is
                    ' never matched.
                    Dim cmdLine As String = Convert.ToString(mo("CommandLine"))
                    Dim pid As Integer = Convert.ToInt32(mo("ProcessId"))

                    Dim isDriver As Boolean = procName.EndsWith("driver.exe", StringComparison.OrdinalIgnoreCase)
                    Dim isTracesBrowser As Boolean = Not String.IsNullOrEmpty(cmdLine) AndAlso _
                        (cmdLine.IndexOf("--enable-automation", StringComparison.OrdinalIgnoreCase) >= 0 OrElse _
                         cmdLine.IndexOf("--remote-debugging-port", StringComparison.OrdinalIgnoreCase) >= 0 OrElse _
                         cmdLine.IndexOf("TracesBrowserProfile", StringComparison.OrdinalIgnoreCase) >= 0)

                    If isDriver OrElse isTracesBrowser Then
                        Try
                            ' "/F /T" force-ends the process together with its child processes.
                            ' Each taskkill is given up to three seconds to finish.
                            Dim psi As New ProcessStartInfo("taskkill", "/F /T /PID " & pid)
                            psi.CreateNoWindow = True
                            psi.UseShellExecute = False
                            Process.Start(psi)?.WaitForExit(3000)
                        Catch
                        End Try
                    End If
                Next
            End Using
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' An existing TracesActivity folder is accepted without checking its contents. Otherwise the
    ''' zip beside the executable is extracted. It returns False after a message box when the zip is
    ''' missing or extraction throws.
    ''' </summary>
    Public Function EnsureTracesFilesReady() As Boolean
        Dim folder As String = IO.Path.Combine(Application.StartupPath, "TracesActivity")
        Dim zipPath As String = IO.Path.Combine(Application.StartupPath, "TracesActivity.zip")

        If IO.Directory.Exists(folder) Then Return True

        If IO.File.Exists(zipPath) Then
            Try
                ZipFile.ExtractToDirectory(zipPath, folder)
                Return True
            Catch ex As Exception
                MsgBox("Failed to extract TracesActivity.zip: " & ex.Message, MsgBoxStyle.Critical, modCommon.sProdName)
                Return False
            End Try
        Else
            MsgBox("Traces files not present to continue", MsgBoxStyle.Exclamation, modCommon.sProdName)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Creates the log folder if needed and appends one timestamped line. Any failure is swallowed,
    ''' so logging never throws into its callers.
    ''' </summary>
    Public Sub WriteTracesLog(message As String)
        Try
            Dim logPath As String = IO.Path.Combine(Application.StartupPath, "TracesActivity", "TracesLog", "LogfileExe.txt")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(logPath))
            IO.File.AppendAllText(logPath, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " | " & message & Environment.NewLine)
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Returns True at the first installed .NET runtime whose major version is at least minMajor.
    ''' It first checks the value names under the 64-bit registry key, then the subfolder names
    ''' under Program Files\dotnet\shared\Microsoft.NETCore.App. An error in either step just moves
    ''' on, and the result is False when neither finds a match.
    ''' </summary>
    Private Function IsDotNetRuntimeInstalled(minMajor As Integer) As Boolean
        Try
            Using view64 As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
                Using sharedFxKey As RegistryKey = view64.OpenSubKey("SOFTWARE\dotnet\Setup\InstalledVersions\x64\sharedfx\Microsoft.NETCore.App")
                    If sharedFxKey IsNot Nothing Then
                        For Each valueName As String In sharedFxKey.GetValueNames()
                            Dim major As Integer = GetMajorVersion(valueName)
                            If major >= minMajor Then Return True
                        Next
                    End If
                End Using
            End Using
        Catch
        End Try

        Try
            Dim dir64 As String = Environment.GetEnvironmentVariable("ProgramW6432")
            ' Used when ProgramW6432 is not set in the environment.
            If String.IsNullOrEmpty(dir64) Then dir64 = "C:\Program Files"
            Dim netCoreDir As String = IO.Path.Combine(dir64, "dotnet", "shared", "Microsoft.NETCore.App")
            If IO.Directory.Exists(netCoreDir) Then
                For Each subDir As String In IO.Directory.GetDirectories(netCoreDir)
                    Dim major As Integer = GetMajorVersion(IO.Path.GetFileName(subDir))
                    If major >= minMajor Then Return True
                Next
            End If
        Catch
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Parses the text before the first dot, so "8.0.11" gives 8. A name with no dot, a leading dot
    ''' or a non-numeric prefix gives 0, which never passes a positive minimum.
    ''' </summary>
    Private Function GetMajorVersion(version As String) As Integer
        Dim dotIdx As Integer = version.IndexOf("."c)
        If dotIdx > 0 Then
            Dim major As Integer
            If Integer.TryParse(version.Substring(0, dotIdx), major) Then Return major
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Returns False whenever the runtime is missing, even after the user opens the download page,
    ''' so the caller cannot continue in that session.
    ''' </summary>
    Private Function EnsureDotNetInstalled() As Boolean
        If IsDotNetRuntimeInstalled(RequiredDotNetMajor) Then Return True

        Dim result As DialogResult = MessageBox.Show(
            "To run this application, you need to install .NET " & RequiredDotNetMajor & " Runtime (x64) or a higher version." & vbCrLf & vbCrLf &
            "Do you want to open the download page now?",
            modCommon.sProdName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

        If result = DialogResult.Yes Then
            Try
                Process.Start(DotNetDownloadUrl)
            Catch : End Try
        End If

        Return False
    End Function

End Class
