' Handles the main window's startup, shortcut keys and close confirmation, and makes sure the
' user's registry date format is dd/MM/yyyy. At load, the code resets the temp folder, stops the
' live-update processes, swaps in any staged update executables and requires a successful login
' before the window is shown. Activated keeps the form hidden until Load sets the shared
' Gmdi_visible flag. Option Compare Text makes every string comparison here case-insensitive,
' including the date-format check.
Option Compare Text

Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.Win32
Imports Microsoft.Win32.Registry


Partial Public Class FrmTabMaster
    Inherits Telerik.WinControls.UI.RadForm

#Region "Function To Show Active Form as Main Form "
    ''' <summary>
    ''' Activated can fire while the login dialog from Load is still pending, so the form stays
    ''' hidden until Load sets Gmdi_visible to True.
    ''' </summary>
    Private Sub FrmTabMaster_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Gmdi_visible = False Then
            Me.Hide()
        Else

        End If
    End Sub
#End Region
#Region "Code For Closing the Form And Confirm From The User for closing the form"
    Private Sub FrmTabMaster_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


        ' Button2 makes No the default answer, so pressing Enter cancels the close.
        If ShowMessage("Do you want to Close the Application?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
        Else
            e.Cancel = True
        End If


    End Sub
#End Region
    Private Sub FrmTabMaster_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Both parts are reset on every key press, so at most one of them is nonzero and
            ' FinalCombination is either the pressed control code or 0.
            comb1 = 0
            comb2 = 0
            ' Only these character codes, all below 32 as produced by Ctrl with a letter, are
            ' mapped to commands; any other key leaves FinalCombination at 0 and nothing runs.
            If Asc(e.KeyChar) = 20 Or Asc(e.KeyChar) = 15 Or Asc(e.KeyChar) = 4 Or Asc(e.KeyChar) = 14 Or Asc(e.KeyChar) = 18 Or Asc(e.KeyChar) = 17 Or Asc(e.KeyChar) = 12 Then
                comb1 = Asc(e.KeyChar)
            ElseIf Asc(e.KeyChar) = 10 Or Asc(e.KeyChar) = 5 Or Asc(e.KeyChar) = 6 Then
                comb2 = Asc(e.KeyChar)
            Else

            End If
            ' For example, code 15 sets comb1 to 15 and comb2 stays 0, so the sum 15 selects the
            ' New menu handler below.
            FinalCombination = comb1 + comb2

            If FinalCombination = 15 Then
                comb1 = 0
                comb1 = 0
                FinalCombination = 0
                NewToolStripMenuItem_Click(sender, e)
            ElseIf FinalCombination = 4 Then
                comb1 = 0
                comb1 = 0
                FinalCombination = 0
                ToolStripMenuItem14_Click(sender, e)
            ElseIf FinalCombination = 20 Then
                comb1 = 0
                comb1 = 0
                FinalCombination = 0
                ToolStripMenuItem16_Click(sender, e)
            ElseIf FinalCombination = 10 Then
                comb1 = 0
                comb1 = 0
                FinalCombination = 0
                TransactionNewToolStripMenuItem_Click(sender, e)
            ElseIf FinalCombination = 14 Then
                comb1 = 0
                comb1 = 0
                FinalCombination = 0
                ToolStripMenuItem13_Click(sender, e)
            ElseIf FinalCombination = 6 Then
                comb1 = 0
                comb1 = 0
                FinalCombination = 0
                DeleteTaxDepositToolStripMenuItem_Click(sender, e)
            ElseIf FinalCombination = 18 Then
                comb1 = 0
                comb1 = 0
                FinalCombination = 0
                ToolStripMenuItem2_Click_1(sender, e)
            ElseIf FinalCombination = 5 Then
                ' Code 5 is accepted above but only clears the state here; no handler is called.
                comb1 = 0
                comb1 = 0
                FinalCombination = 0
            ElseIf FinalCombination = 17 Then
                comb1 = 0
                comb1 = 0
                FinalCombination = 0
                FormsQuarterlyReturnsToolStripMenuItem_Click(sender, e)
            ElseIf FinalCombination = 12 Then
                comb1 = 0
                comb1 = 0
                FinalCombination = 0
                ChallanToolStripMenuItem_Click(sender, e)
            End If
            Exit Sub
        Catch ex As Exception

            ' Errors from the invoked menu handlers end up here too, and they are logged rather
            ' than shown.
            Clslogger.LogInfo(ex)
        End Try

    End Sub
#Region "Function to Load The MDIParent"
    Private Sub MDIParent1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Try

            ' Any failure to reset the temp folder launches vistaCheck.exe and ends the process
            ' before the login.
            runVistaCheck()
            ' The update processes are stopped first so that RenameLiveupdateExes can delete and
            ' replace their executables further down.
            KillLiveUpdateExe()
            ' Any result other than OK ends the whole application at once.
            frmLogin.ShowDialog()
            If frmLogin.DialogResult = Windows.Forms.DialogResult.OK Then
            Else
                End
            End If
            Me.Show()

            fillradyear(CmbFinYear)
            ' The index saved in settings must lie within the years that fillradyear has just
            ' loaded.
            CmbFinYear.SelectedIndex = My.Settings.GFiancialYear
            Enable_Disable_toolStrip()
            RenameLiveupdateExes()
            Gmdi_visible = True
            StatusStrip.Items(0).Text = Now.Date
            If ViewMenu.Enabled = True Then
                ' This starts after the renaming step, so the newest popup executable is launched,
                ' and it does not wait for it to exit.
                Shell(My.Application.Info.DirectoryPath.ToString & "\eTdsLiveUpdatePop.exe", AppWinStyle.MinimizedFocus, False)
            End If
            ' This runs last, because it can call Application.Exit after changing the registry.
            ChangeDtFormat()
        Catch ex As Exception
            ' Setting the flag here as well keeps Activated from hiding the form after a startup
            ' error.
            Gmdi_visible = True
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub ChangeDtFormat()
        Dim strSdate, strLdate As String

        strSdate = RegValue(Microsoft.Win32.RegistryHive.CurrentUser, "Control Panel\International", "sDate")
        strLdate = RegValue(Microsoft.Win32.RegistryHive.CurrentUser, "Control Panel\International", "sShortDate")

        ' Under Option Compare Text, a value such as "DD/MM/YYYY" also counts as a match.
        If strSdate = "/" And strLdate = "dd/MM/yyyy" Then
            'Do Nothing
        Else
            If ShowMessage(sProdName & " require DD/MM/YYYY format. " & vbCrLf & "Do you wish to change the Format of Date ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                ' AndAlso writes the short-date pattern only if the separator write succeeded, so
                ' a failure can still leave the separator changed.
                If WriteValue(CurrentUser, "Control Panel\International", "sDate", "/") AndAlso
                   WriteValue(CurrentUser, "Control Panel\International", "sShortDate", "dd/MM/yyyy") Then
                    ShowMessage("Date format has been succesfully changed, Kindly restart the application", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    ' Application.Exit also raises FormClosing, so the user is asked to confirm
                    ' the close here as well.
                    Application.Exit()
                Else
                    ShowMessage("Date format could not be changed.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End If
            End If
        End If
    End Sub

    '************************************************************************************************************************************************
    Public Function RegValue(
 ByVal Hive As Microsoft.Win32.RegistryHive, _
 ByVal Key As String, _
 ByVal ValueName As String, _
 Optional ByRef ErrInfo As String = "") _
 As String
        '*** Reads value from Windows Registry.
        '*** Returns empty sting if any error.
        '*** If optional parameter ErrInfo is provided, 
        '*** it retrieves error message.

        Dim reg As Microsoft.Win32.RegistryKey = Nothing
        Dim rk As Microsoft.Win32.RegistryKey = Nothing
        Dim sAns As String

        sAns = ""
        ' A hive not listed here leaves reg as Nothing. The OpenSubKey call then throws, and the
        ' Catch returns an empty string with the message in ErrInfo.
        Select Case Hive
            Case RegistryHive.ClassesRoot
                reg = ClassesRoot

            Case RegistryHive.CurrentConfig
                reg = CurrentConfig

            Case RegistryHive.CurrentUser
                reg = CurrentUser

            Case RegistryHive.LocalMachine
                reg = LocalMachine

            Case RegistryHive.PerformanceData
                reg = PerformanceData

            Case RegistryHive.Users
                reg = Users

        End Select 'Hive

        Try
            rk = reg.OpenSubKey(Key)
            ' A missing key leaves rk as Nothing, and the function returns the initial empty
            ' string.
            If Not rk Is Nothing Then sAns = CStr(rk.GetValue(ValueName))
        Catch ex As Exception
            ErrInfo = ex.Message
        Finally
            ' Finally closes the key on both the success path and the error path.
            If Not rk Is Nothing Then rk.Close()
        End Try

        Return sAns

    End Function 'RegValue

    '**********************************************************************

    Public Function WriteValue(
       ByVal ParentKey As RegistryKey, _
       ByVal SubKey As String, _
       ByVal ValueName As String, _
       ByVal Value As Object) _
       As Boolean
        '*** Writes value into Windows Registry.
        '*** Creates REG key if it does not exist.
        '*** Returns True if success.

        Dim RegKey As RegistryKey = Nothing
        Try
            ' The key is opened writable, because SetValue fails on a key opened read-only.
            RegKey = ParentKey.OpenSubKey(SubKey, True)

            ' CreateSubKey creates any missing part of the path and returns a writable key.
            If RegKey Is Nothing Then RegKey = ParentKey.CreateSubKey(SubKey)

            RegKey.SetValue(ValueName, Value)
            Return True
        Catch
            ' Any exception, such as a denied write, is reported only as False.
            Return False
        Finally
            ' This runs even after the Return statements above, so the key is always released.
            If Not RegKey Is Nothing Then RegKey.Close()
        End Try

    End Function  'WriteValue
    Private Sub KillLiveUpdateExe()
        Dim sProcess As Process
        Dim p() As Process
        ' Process names have no ".exe" suffix, and both sides are upper-cased before comparing. A
        ' failing Kill is not caught here and goes to the Try in Load.
        p = System.Diagnostics.Process.GetProcesses
        For Each sProcess In p
            If UCase(sProcess.ProcessName) = UCase("eTdsLiveUpdate") Then
                sProcess.Kill()
            End If
            If UCase(sProcess.ProcessName) = UCase("eTdsLiveUpdatePop") Then
                sProcess.Kill()
            End If
        Next

    End Sub
    Private Sub runVistaCheck()
        Try
            Dim file As New FileIO.FileSystem
            ' DeleteAllContents removes the folder together with its files before an empty folder
            ' is recreated.
            file.DeleteDirectory(My.Application.Info.DirectoryPath + "\temp", FileIO.DeleteDirectoryOption.DeleteAllContents)
            file.CreateDirectory(My.Application.Info.DirectoryPath + "\temp")
        Catch ex As Exception
            Process.Start(Application.StartupPath & "\vistaCheck.exe")
            End
        End Try
    End Sub

    Private Sub RenameLiveupdateExes()
        Try
            ' A file with an "N" suffix is a staged replacement. The current executable is
            ' deleted, the staged copy takes its name, and the staged file is removed.
            If System.IO.File.Exists(Application.StartupPath & "\eTdsLiveUpdatePopN.exe") = True Then
                If System.IO.File.Exists(Application.StartupPath & "\eTdsLiveUpdatePop.exe") = True Then
                    IO.File.Delete(Application.StartupPath & "\eTdsLiveUpdatePop.exe")
                End If
                IO.File.Copy(Application.StartupPath & "\eTdsLiveUpdatePopN.exe", Application.StartupPath & "\eTdsLiveUpdatePop.exe")
                IO.File.Delete(Application.StartupPath & "\eTdsLiveUpdatePopN.exe")
            End If
            ' The second executable is handled the same way, but it is skipped if the first block
            ' threw, because both share one Try.
            If System.IO.File.Exists(Application.StartupPath & "\eTdsLiveUpdateN.exe") = True Then
                If System.IO.File.Exists(Application.StartupPath & "\eTdsLiveUpdate.exe") = True Then
                    IO.File.Delete(Application.StartupPath & "\eTdsLiveUpdate.exe")
                End If
                IO.File.Copy(Application.StartupPath & "\eTdsLiveUpdateN.exe", Application.StartupPath & "\eTdsLiveUpdate.exe")
                IO.File.Delete(Application.StartupPath & "\eTdsLiveUpdateN.exe")
            End If


        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub
#End Region


End Class
