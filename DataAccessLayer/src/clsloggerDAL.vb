''' <summary>
''' Reports errors to the user and writes timestamped entries to a text log in the application's
''' Errorlog folder. The getErrorMsg overloads show a message box titled with
''' ClsDLDataManager.sProdName, and the exception overload also logs the exception's message. Every
''' public method of the nested Clslogger passes its text to the private Info routine, which handles
''' the log path, file creation and appending, so callers need no setup first. Clearing the log goes
''' through the same routine as the marker text "ClearLog".
''' </summary>
Public Class clsloggerDAL
    ''' <summary>
    ''' The box shows the VB Err.Description, while the log line uses the argument's ex.Message.
    ''' </summary>
    Public Shared Sub getErrorMsg(ByVal ex As System.Exception)

        ModCommon.ShowMessage(Err.Description & vbCrLf & "Sorry for inconvenience caused." & vbCrLf & "Please contact our Customer care center at support@vendor.example or HelpLine +00-00-00000000", MessageBoxButtons.OK, ClsDLDataManager.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Clslogger.LogInfo("Error Message :- " & ex.Message)
    End Sub
    Public Shared Sub getErrorMsg(ByVal msg As String)

        ModCommon.ShowMessage(msg, MessageBoxButtons.OK, ClsDLDataManager.sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Sub


    Public Class Clslogger
        ''' <summary>
        ''' Deletes the file when info equals "ClearLog", then appends to the file, or creates the
        ''' folder and file if it is absent; I/O failures go back to LogInfo or to Trace.
        ''' </summary>
        Private Shared Sub Info(ByVal info As Object)
            Dim strFolder As String
            Dim strLogFile As String
            strFolder = My.Application.Info.DirectoryPath & "\Errorlog"
            strLogFile = My.Application.Info.DirectoryPath & "\Errorlog\" & "Importerrorlog.txt"
            Dim sDir As New System.IO.DirectoryInfo(strFolder)
            If System.IO.File.Exists(strLogFile) Then
                ' Once the file is deleted, the else branch below recreates it with "ClearLog" as
                ' its first entry.
                If info = "ClearLog" Then
                    Try
                        System.IO.File.Delete(strLogFile)
                    Catch sf As System.IO.FileNotFoundException
                        Clslogger.LogInfo(sf)
                    Catch sd As System.IO.DirectoryNotFoundException
                        Clslogger.LogInfo(sd)
                    Catch ex As Exception
                        Clslogger.LogInfo(ex)
                    End Try
                End If
            End If
            If System.IO.File.Exists(strLogFile) Then
                Try

                    Dim objstream As New System.IO.FileStream(strLogFile, System.IO.FileMode.Append, System.IO.FileAccess.Write)

                    Dim swLogfile As New System.IO.StreamWriter(objstream)
                    swLogfile.WriteLine(Date.Now & " " & info.ToString())
                    swLogfile.Close()
                    objstream.Close()
                Catch sd As System.IO.DirectoryNotFoundException
                    Clslogger.LogInfo(sd)
                Catch sf As System.IO.FileNotFoundException
                    Clslogger.LogInfo(sf)
                Catch ex As Exception
                    System.Diagnostics.Trace.WriteLine(ex.Message)
                End Try
            Else
                Try
                    ' CreateDirectory also succeeds when Errorlog already exists.
                    sDir = System.IO.Directory.CreateDirectory(sDir.FullName)
                    Dim objstream As System.IO.FileStream
                    objstream = System.IO.File.Create(strLogFile)
                    Dim swLogfile As New System.IO.StreamWriter(objstream)
                    swLogfile.WriteLine(Date.Now & info.ToString())
                    swLogfile.Close()
                    objstream.Close()
                Catch sf As System.IO.FileNotFoundException
                    Clslogger.LogInfo(sf)
                Catch sd As System.IO.DirectoryNotFoundException
                    Clslogger.LogInfo(sd)
                Catch ex As Exception
                    System.Diagnostics.Trace.WriteLine(ex.Message)
                End Try
            End If
        End Sub
        Public Shared Sub LogInfo(ByVal ex As Exception)
            Try
                Dim st As New StackTrace(ex, True)
                ' The last frame is the outermost method the exception passed through. The file
                ' name is empty and the line is 0 without debug symbols.
                Dim strFileName As String = st.GetFrame(st.FrameCount - 1).GetFileName()
                Dim strLineNumber As Integer = st.GetFrame(st.FrameCount - 1).GetFileLineNumber()
                Info("Error In" & strFileName & "Line Number" & strLineNumber.ToString & vbCrLf & "Error Message" & ex.Message & vbCrLf & "Error Number :" & Err.Number)
            Catch exx As Exception
                ' If the stack trace cannot be read, only the exception message is logged.
                Info(ex.Message)
            End Try
        End Sub
        Public Shared Sub LogInfo(ByVal message As String)
            Try
                Info("Message :- " & message)
            Catch ex As Exception
                Info(ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Runs through Info's "ClearLog" check, so the log ends up holding one new entry instead
        ''' of being removed.
        ''' </summary>
        Public Shared Sub clearlog()
            Try
                Info("ClearLog")
            Catch ex As Exception
                Info(ex.Message)
            End Try
        End Sub
    End Class


End Class
