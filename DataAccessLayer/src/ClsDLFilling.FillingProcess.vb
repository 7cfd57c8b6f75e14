' Runs an external Java validator on a generated return text file, then writes identifiers from a
' caret-delimited file back into database tables. FindJavaForFilling checks that java.exe can be
' launched and offers the bundled installer if it cannot. FillingProcess first sets the current
' user's .jar association to jarfile. It then picks a validator jar by financial year or version
' string, starts it with paths built from the output folder and form name, and polls for the .fvu
' or error report for up to about two minutes. UpdateDataWithFVU matches records, in file order,
' to row keys held in the shared AutoNum arrays.
Imports System.Data
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports Microsoft.Win32

Partial Public Class ClsDLFilling
    ''' <summary>
    ''' UpdateDataWithFVU uses these row keys by position: the nth DD record updates the row whose
    ''' ReliefReturn equals AutoNum(n). When an array is Nothing, records of that type are skipped.
    ''' A file with more records than the array has elements throws, and the import file is left
    ''' undeleted.
    ''' </summary>
    Private Shared AutoNum() As Integer
    ''' <summary>
    ''' Same positional scheme for CD records, matched against RowNo in HeadEntryTaxDeposit.
    ''' </summary>
    Private Shared AutoNumCh() As Integer
    ''' <summary>
    ''' Same positional scheme for SD records, matched against RowNo in EmployeesalaryDetails.
    ''' </summary>
    Private Shared AutoNumSD() As Integer

    ''' <summary>
    ''' Day, month and four-digit year with no separators, e.g. 5 March 2024 gives 05032024.
    ''' </summary>
    Private Function FormatDate_ddmmyyyy(ByVal dDate As Date) As String
        Return Format(dDate, "ddMMyyyy")
    End Function

    ''' <summary>
    ''' Joins the year after financialyearFilling with the last two digits of the year after that:
    ''' 2023 gives "2024" &amp; Mid("2025",3,2), so "202425".
    ''' </summary>
    Private Function FormatedAssessmentYear() As String
        Return Convert.ToString(financialyearFilling + 1) + (Mid(Convert.ToString(financialyearFilling + 2), 3, 2))
    End Function
    ''' <summary>
    ''' Same computation as FormatedAssessmentYear, so both give the same string for the same
    ''' financialyearFilling.
    ''' </summary>
    Private Function FormatedTaxYear() As String
        Return Convert.ToString(financialyearFilling + 1) + (Mid(Convert.ToString(financialyearFilling + 2), 3, 2))
    End Function
    ''' <summary>
    ''' Joins financialyearFilling with the last two digits of the next year: 2023 gives "202324".
    ''' </summary>
    Private Function FormatedFinancialTaxYear() As String
        Return Convert.ToString(financialyearFilling) + (Mid(Convert.ToString(financialyearFilling + 1), 3, 2))
    End Function
    ''' <summary>
    ''' Same computation as FormatedFinancialTaxYear.
    ''' </summary>
    Private Function FormatedFinancialYear() As String
        Return Convert.ToString(financialyearFilling) + (Mid(Convert.ToString(financialyearFilling + 1), 3, 2))
    End Function

    ''' <summary>
    ''' Success only means java.exe could be started; the started process is neither tracked nor
    ''' waited for. A failure to start, such as java.exe not being on the search path, leads to the
    ''' prompt, and the result is then False whichever answer is given.
    ''' </summary>
    Public Shared Function FindJavaForFilling() As Boolean
        Try
            Process.Start("java.exe")
            Return True
        Catch ex As Exception
            Dim strPath As String = My.Application.Info.DirectoryPath
            If ShowMessage("Please install Java to validate the file, Do you want to install it", MessageBoxButtons.YesNo, "Filing", MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                ' Shell does not wait for the installer, so False comes back while installation
                ' may still be running; a later call is needed to detect Java.
                Shell(strPath & "\jre-8u231-windows-i586.exe", AppWinStyle.MinimizedFocus, False, -1) 'Write in installer to add Java.exe in environment variable
                Return False
            Else
                clsloggerDAL.getErrorMsg("File cannot be validate without Java")
                Return False
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns True whenever no exception escapes, whether or not a .fvu file appeared, so callers
    ''' must check the output folder themselves. Any exception reaches the outer Catch, which logs
    ''' it and launches jarfix.exe from the application folder.
    ''' </summary>
    Public Shared Function FillingProcess(ByVal sSourceFile As String, ByVal sOutPutPath As String, ByVal sreturnform As String, Optional ByVal csiFile As String = "", Optional ByVal prodname As String = "", Optional ByVal UpdationType As String = "", Optional ByVal version As String = "3.6", Optional ByVal ConsolidateFile As String = "") As Boolean
        ' Runs before any argument string below reads FvuVersionNew or FvuVersionOld.
        SetFVUVersion()
        Dim bResult As Boolean = False
        Try
            clsloggerDAL.Clslogger.LogInfo("Filing Process start -------->" & Now())

            ' Appends the form name when the path lacks it: "C:\Out\" with "26Q" gives
            ' "C:\Out\26Q.txt". The validator itself is passed sOutPutPath & "\" & form & ".txt".
            Dim ImportFilePath As String = IIf(Not sSourceFile.Contains(sreturnform + ".txt"), sSourceFile & sreturnform & ".txt", sSourceFile)
            Dim Csifilepath As String = csiFile
            Dim outputfilepath As String = sOutPutPath
            Dim validate As New Process()
            Dim dwnloadFile As String = String.Empty
            Dim subKey As RegistryKey = Nothing
            Dim keyValue As RegistryKey = Registry.CurrentUser
            Try
                ' Opens the per-user .jar extension key for writing; if the key is missing,
                ' Nothing comes back and the block is skipped.
                subKey = keyValue.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\FileExts\.jar", True)
                If subKey IsNot Nothing Then
                    Try
                        ' Removing UserChoice lets the values written below decide how .jar files
                        ' open. If the subkey is missing, the exception is ignored.
                        subKey.DeleteSubKey("UserChoice")
                    Catch ex As Exception

                    End Try

                    ' With no default value, GetValue returns Nothing and ToString throws. The
                    ' SetValue calls are then skipped, and the outer Catch swallows the exception.
                    dwnloadFile = subKey.GetValue(String.Empty).ToString()

                    subKey.SetValue("", "jarfile", RegistryValueKind.String)
                    subKey.SetValue("Progid", "jarfile", RegistryValueKind.String)
                End If
            Catch ex As Exception

            Finally
                ' Closes the key on every path, including the swallowed failures.
                If subKey IsNot Nothing Then subKey.Close()
            End Try

            Dim dirVal As New ProcessStartInfo
            Dim processJar As New Process

            ' From financial year 2026 on, the jar in the FVU2026 subfolder runs and the version
            ' parameter is ignored.
            If ClsDLDataManager.gCurrentFinyear >= 2026 Then
                processJar.StartInfo.FileName = My.Application.Info.DirectoryPath & "\FVU2026\TDS_FVU_STANDALONE.jar"
                processJar.StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath & "\FVU2026"
                ' Eight quoted arguments in order: input .txt, error file, .fvu output, "0",
                ' FvuVersionNew, "1", csiFile, ConsolidateFile. An empty csiFile or
                ' ConsolidateFile is still passed as an empty quoted argument.
                processJar.StartInfo.Arguments = """" & sOutPutPath & "\" & sreturnform & ".txt" & """ """ & sOutPutPath & "\" & sreturnform & ".err" & """ """ & sOutPutPath & "\" & sreturnform & ".fvu" & """ """ & "0" & """ """ & FvuVersionNew & """ """ & "1" & """ """ & csiFile & """ """ & ConsolidateFile & """"
            Else
                ' A version string in neither list leaves FileName empty, so Start below throws
                ' and control passes to the outer Catch.
                Select Case version

                    Case "3.0", "3.2", "3.3", "3.4", "3.5", "3.6", "3.7", "3.8", "3.9", "4.0", "4.1", "4.2", "4.3", "4.4", "4.5", "4.6", "4.7", "4.8", "4.9", "5.0", "5.1", "5.2", "5.3", "5.4", "5.5", "5.6", "5.7", "5.8", "5.9", "6.0", "6.1", "6.2", "6.3", "6.4", "6.5", "6.6", "6.7", "6.8", "6.9", "7.0", "7.1", "7.2", "7.3", "7.4", "7.5", "7.6", "7.7", "7.8", "7.9", "8.0", "8.1", "8.2", "8.3", "8.4", "8.5", "8.6", "8.7", "8.8", "8.9", "9.0", "9.1", "9.2", "9.3", "9.4", "9.5", FvuVersionNew
                        processJar.StartInfo.FileName = My.Application.Info.DirectoryPath & "\TDS_FVU_STANDALONE.jar"
                        processJar.StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
                        processJar.StartInfo.Arguments = """" & sOutPutPath & "\" & sreturnform & ".txt" & """ """ & sOutPutPath & "\" & sreturnform & ".err" & """ """ & sOutPutPath & "\" & sreturnform & ".fvu" & """ """ & "0" & """ """ & FvuVersionNew & """ """ & "1" & """ """ & csiFile & """ """ & ConsolidateFile & """"

                    ' These older version strings select the _old jar and pass FvuVersionOld
                    ' instead.
                    Case "2.129", "2.130", "2.131", "2.132", "2.133", "2.134", "2.135", "2.136", "2.137", "2.138", "2.139", "2.140", "2.141", "2.142", "2.143", "2.144", "2.145", "2.146", "2.147", "2.148", "2.149", "2.150", "2.151", "2.152", "2.153", "2.154", "2.155", "2.156", "2.157", "2.158", "2.159", "2.160", "2.161", "2.162", "2.163", "2.164", "2.165", "2.166", "2.167", "2.168", "2.169", "2.170", "2.171", "2.172", "2.173", "2.174", "2.175", "2.176", "2.177", "2.178", "2.179", "2.180", "2.181", "2.182", "2.183", "2.184", "2.185", "2.186", "2.187", "2.188", "2.189", "2.190", "2.191", FvuVersionOld
                        processJar.StartInfo.FileName = My.Application.Info.DirectoryPath & "\TDS_FVU_STANDALONE_old.jar"
                        processJar.StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
                        processJar.StartInfo.Arguments = """" & sOutPutPath & "\" & sreturnform & ".txt" & """ """ & sOutPutPath & "\" & sreturnform & ".err" & """ """ & sOutPutPath & "\" & sreturnform & ".fvu" & """ """ & "0" & """ """ & FvuVersionOld & """ """ & "1" & """ """ & csiFile & """ """ & ConsolidateFile & """"
                End Select
            End If

            ' The one-minute limit counts from before Start, so it includes the second spent in
            ' WaitForExit.
            Dim timeOut As Date = DateTime.Now
            Dim limit As TimeSpan = TimeSpan.FromMinutes(1)

            processJar.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            processJar.Start()
            processJar.WaitForExit(1000)
            Dim javaProcess() As Process = Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName)
            ' Polls every 10 ms; once the minute passes, the validator is left running and the
            ' file check below takes over.
            While processJar.HasExited = False AndAlso DateTime.Now - timeOut < limit
                Thread.Sleep(10)
            End While
            timeOut = DateTime.Now
            limit = TimeSpan.FromMinutes(1)
            ' Returns at once when the .fvu file or the error report already exists; otherwise it
            ' polls for up to one more minute.
            While File.Exists(outputfilepath & "\" & sreturnform & ".fvu") = False AndAlso File.Exists(outputfilepath & "\" & sreturnform & "err.html") = False AndAlso DateTime.Now - timeOut < limit
                Thread.Sleep(100)
            End While
            ' Only the log lines depend on UpdationType: they are written when the .fvu exists and
            ' the return is not Revised.
            If File.Exists(outputfilepath & "\" & sreturnform & ".fvu") Then
                If UpdationType <> "Revised" Then
                    clsloggerDAL.Clslogger.LogInfo("Updating Of table start -------->" & Now())
                    clsloggerDAL.Clslogger.LogInfo("Updating Of table Completed -------->" & Now())
                End If
                Try
                Catch ex As Exception
                    clsloggerDAL.getErrorMsg(ex)
                End Try
            End If
            bResult = True
            clsloggerDAL.Clslogger.LogInfo("Filing Process Ended -------->" & Now())
        Catch ex As Exception
            clsloggerDAL.getErrorMsg("Filling Process terminating abnormally")
            Dim dirVal As New ProcessStartInfo
            Dim processJar As New Process
            Try
                ' jarfix.exe is started without waiting, and its outcome does not change the False
                ' result.
                processJar.StartInfo.FileName = My.Application.Info.DirectoryPath & "\jarfix.exe"
                processJar.StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
                processJar.StartInfo.Arguments = "/a" & "/s"
                processJar.Start()
            Catch ex1 As Exception
                ' If jarfix.exe cannot start, its stack trace is shown to the user and the method
                ' still returns False.
                ShowMessage(ex1.StackTrace, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            End Try

        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Reads the file line by line, splitting on carets; field 0 is the line number and field 1 the
    ''' record type. Each CD, DD or SD record updates the row keyed by the next unused entry of its
    ''' array, so file order must match array order. A missing file ends the work at once.
    ''' </summary>
    Private Shared Function UpdateDataWithFVU(Importfilepath As String, Optional ByVal prodname As String = "") As DataTable
        'update FVU in data
        Dim dt As DataTable = Nothing
        Dim ImportFile As IO.StreamReader = Nothing
        Try
            'Import records
            Dim line As String
            Dim MyArray() As String
            Dim refnum As String = ""
            If Not File.Exists(Importfilepath) Then
                Exit Try
            End If
            ImportFile = New IO.StreamReader(Importfilepath)
            Dim countCh As Integer = 0
            Dim countDD As Integer = 0
            Dim countSD As Integer = 0
            Do While ImportFile.EndOfStream = False
                line = ImportFile.ReadLine()
                If Not IsNothing(line) AndAlso Len(line) > 0 Then
                    MyArray = line.Split(New Char() {"^"c})
                Else
                    ' An empty line ends the import early, before the delete below.
                    Exit Try
                End If
                ' A line with no caret splits into one element, so MyArray(1) throws; the error is
                ' logged and the file stays in place.
                Select Case MyArray(1)
                    Case "CD"  '--CHallan Detail
                        If Not IsNothing(AutoNumCh) Then
                            ' Quotes in field 38 are doubled for the SQL literal. Val turns a
                            ' non-numeric field 0 or 3 into 0.
                            Dim Sql = "Update HeadEntryTaxDeposit Set ChallanKey = '" & Replace(MyArray(38), "'", "''") & "',Fvu_lineno =" & Val(MyArray(0)) & ",FVu_ch_sequenceno =" & Val(MyArray(3)) & " where RowNo = " & AutoNumCh(countCh) & ""
                            ClsDLDataManager.executequery(Sql, True)
                            countCh = countCh + 1
                        End If
                    Case "DD"  '--Deductor Details'
                        If Not IsNothing(AutoNum) Then
                            Dim Sql As String = ""
                            ' For TDS only Annuxre is written, to HeadNewTaxDeposit; otherwise
                            ' DeducteeTransactions also receives fields 0, 3 and 4.
                            If prodname = "TDS" Then
                                Sql = "Update HeadNewTaxDeposit set Annuxre = '" & Replace(MyArray(32), "'", "''") & "' where ReliefReturn = " & AutoNum(countDD) & ""
                            Else
                                Sql = "Update DeducteeTransactions set Annuxre = '" & Replace(MyArray(32), "'", "''") & "',DD_Fvu_lineno =" & Val(MyArray(0)) & ",DD_FVU_ch_sequenceno =" & Val(MyArray(3)) & ",DD_FVU_dd_sequenceno =" & Val(MyArray(4)) & " where ReliefReturn = " & AutoNum(countDD) & ""
                            End If
                            ClsDLDataManager.executequery(Sql, True)
                            countDD = countDD + 1
                        End If
                    Case "SD"  '--salary detail'
                        If Not IsNothing(AutoNumSD) Then
                            If prodname = "TDS" Then
                            Else
                                ' Field 33 goes to SalaryKey, and the row is chosen by the next
                                ' AutoNumSD entry.
                                Dim Sql = "Update EmployeesalaryDetails set SalaryKey = '" & Replace(MyArray(33), "'", "''") & "',sd_Fvu_lineno =" & Val(MyArray(0)) & ",sd_fvu_sdno=" & Val(MyArray(3)) & " where RowNo = " & AutoNumSD(countSD) & ""
                                ClsDLDataManager.executequery(Sql, True)
                                countSD = countSD + 1
                            End If
                        End If
                End Select

            Loop
            ImportFile.Close()
            ImportFile.Dispose()
            ' Reached only after every line is read without error, so a failed import keeps the
            ' file for another run.
            File.Delete(Importfilepath)
        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        Finally
            ' Covers early exits and exceptions; disposing a reader that was already closed has no
            ' further effect.
            If ImportFile IsNot Nothing Then ImportFile.Dispose()
        End Try
        Return dt
    End Function


    ''' <summary>
    ''' Compares each row's challanID with OriginalChallanid; Convert.ToString turns a DBNull cell
    ''' into an empty string.
    ''' </summary>
    Public Function getOriginalRevisedIndexChallan(ByVal OriginalChallanid As String) As Integer
        For j As Integer = 0 To FillingChallanOrgRevised.Rows.Count - 1
            If Convert.ToString(FillingChallanOrgRevised.Rows(j).Item("challanID")) = OriginalChallanid Then
            End If
        Next
    End Function
End Class
