' Runs the main window's startup and shutdown. Load first runs table and column setup routines and
' deletes rows whose key fields are empty or zero. It then shows the login dialog, applies the
' user's access level, fills the organization grid and checks the system date format. LeftMenu and
' LeftMenuSecond place the side panels and record their Top values in shared fields.
' ChangeDtFormat reads and writes the current user's regional date settings through RegValue and
' WriteValue. Closing offers a backup and, unless exitFromEntryTaxreort is set, asks for
' confirmation and ends some named helper processes.
Option Compare Text

Imports System.IO
Imports FldRight
Imports DataAccessLayer

Partial Public Class frmTabParent
	Inherits System.Windows.Forms.Form

#Region "Form Events"
    ''' <summary>
    ''' While Gmdi_visible is False, each activation hides the window again. Load sets the flag True
    ''' only after the login dialog has returned OK.
    ''' </summary>
    Private Sub frmTabParent_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            If Gmdi_visible = False Then
                Me.Hide()
            Else

            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The backup question comes first on every close, whatever the reason for closing. The success
    ''' message shows whatever path BackUp returns.
    ''' </summary>
    Private Sub frmTabParent_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If ShowMessage("Do you wish to take Backup ?1", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
            ShowMessage("Back up has been successfully saved at " & BackUp(), MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

        Else

        End If
        ' When exitFromEntryTaxreort is True, the close goes ahead with no confirmation and no
        ' process is ended. Otherwise No cancels the close, and Yes kills every running process
        ' whose name matches one of the three names, compared upper-cased.
        If exitFromEntryTaxreort = False Then
            If Not (ShowMessage("Do you want to Close the Application?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing) = Windows.Forms.DialogResult.Yes) Then
                e.Cancel = True
            Else
                Dim processList() As Process
                Dim process As Process
                processList = Process.GetProcesses
                For Each process In processList
                    If Microsoft.VisualBasic.UCase(process.ProcessName) = UCase("eTdsLiveUpdate") Then
                        process.Kill()
                    End If
                    If Microsoft.VisualBasic.UCase(process.ProcessName) = UCase("eTdsLiveUpdatePop") Then
                        process.Kill()
                    End If
                    If Microsoft.VisualBasic.UCase(process.ProcessName) = UCase("eTDS2012") Then
                        process.Kill()
                    End If
                Next
            End If
        End If

    End Sub


    ''' <summary>
    ''' F9 moves focus to the search box, but only while the first menu panel is visible.
    ''' </summary>
    Private Sub frmTabParent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.F9 Then
            If Me.PnlMenu1.Visible = True Then
                Me.CmbSearch.Select()
            End If
        End If
    End Sub

    Private Sub frmTabParent_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
    End Sub

#End Region

#Region "Form Functions"
    ''' <summary>
    ''' Admin keeps everything enabled. AdvancedUsers lose import management and administration.
    ''' simpleuser loses those too, plus organization editing, annexures, file generation, data
    ''' bank, help, backup, live update and feedback. Any other level changes nothing. Controls are
    ''' only disabled here, never re-enabled.
    ''' </summary>
    Private Sub SetAccesslevel()
        ' Set access level of Users
        If UserAuthLevel = clsDataProviders.AccessLevel.Admin Then


        ElseIf UserAuthLevel = clsDataProviders.AccessLevel.AdvancedUsers Then

            btnImportManagement.Enabled = False
            btnAdministration.Enabled = False
        ElseIf UserAuthLevel = clsDataProviders.AccessLevel.simpleuser Then

            NewOrganizationToolStripMenuItem.Enabled = False
            EditOrganizationToolStripMenuItem.Enabled = False
            RemoveOrganizationToolStripMenuItem.Enabled = False
            AToolStripMenuItem.Enabled = False
            AnnexureIIToolStripMenuItem.Enabled = False
            AnnexureIToolStripMenuItem.Enabled = False
            AnnexureIDeducteeWiseBreakupOfTDSOfAChallanToolStripMenuItem.Enabled = False
            AnnexureIBuyerWiseBreakUpOfTCSOfAChallanToolStripMenuItem.Enabled = False
            GenerateETDSeTCSFileToolStripMenuItem.Enabled = False
            DataBankToolStripMenuItem.Enabled = False
            HelpToolStripMenuItem.Enabled = False

            btnCreateOrganization.Enabled = False
            btnBackupRestore.Enabled = False
            btnLiveUpdate.Enabled = False
            btnImportManagement.Enabled = False
            btnAdministration.Enabled = False
            btnHelp.Enabled = False
            btnFeedBack.Enabled = False
            LinkLabelB.Enabled = False

            btnGenerateFVU.Enabled = False
            btnDataBank.Enabled = False
            btnSecondMenuHelp.Enabled = False


        End If

    End Sub
    ''' <summary>
    ''' Registered users keep the designer text. For everyone else, screens narrower than 1280
    ''' pixels get the menu label split over two lines.
    ''' </summary>
    Sub SetMenuLabels()
        If bRegisteredUser = True Then Exit Sub
        If My.Computer.Screen.Bounds.Width < 1280 Then
            GenerateETDSeTCSFileToolStripMenuItem.Text = "Generate" & vbNewLine & "eTDS/eTCS file"
        Else
            GenerateETDSeTCSFileToolStripMenuItem.Text = "Generate eTDS/eTCS file"
        End If
    End Sub

    ''' <summary>
    ''' The schema and cleanup calls below run before the login dialog, so they run at every start,
    ''' even when login is then refused.
    ''' </summary>
    Private Sub frmTabParent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        ' From the threshold year on the label reads Tax Year. Earlier years keep the designer
        ' text.
        If gCurrentFinyear >= 2026 Then
            lblFinYear.Text = "Tax Year"
        Else

        End If
        LoadType = True


        MnuTop.Renderer = New clsMenuRenderer

        Try

            ' sProdName must be set before the ShowMessage calls that use it as the caption.
            sProdName = "Valrelix's eTDS Returns"
            SecondPanelHeight = 34
            FirstPanelHeight = 34

            Dim serverpath As String = My.Application.Info.DirectoryPath
            ' The error log is cleared once GetSizeKB reports more than 5 KB.
            If System.IO.File.Exists(serverpath & "\Errorlog\errorlog.txt") Then
                If GetSizeKB(serverpath & "\Errorlog\errorlog.txt") > 5 Then
                    Clslogger.clearlog()
                End If
            End If

            ' String.Replace is case-sensitive despite Option Compare Text. Only an exact match of
            ' that build-folder tail is removed; any other path is used unchanged as the
            ' permission folder.
            serverpath = serverpath.Replace("\eTDSReturns2012\bin\debug", "")

            Clslogger.LogInfo("Permission Folder Path  : " & serverpath)
            If Directory.Exists(serverpath) Then
                Try
                    Dim objsys As New FldRight.ClsSystemInfo.SysInfoCls
                    Dim computerName As String = objsys.ComputerName
                    Clslogger.LogInfo("Computer Name : " & computerName)
                    ' Folder permissions are granted only when the OS name contains one of the two
                    ' listed versions. Any failure is logged and startup continues.
                    If My.Computer.Info.OSFullName.Contains("Windows 7") Or My.Computer.Info.OSFullName.Contains("Windows Vista") Then

                        Clslogger.LogInfo("OS Name " & objsys.OperatingSystemFullName)
                        ClsFldRight.Add_EveryonePermision_Win7(serverpath)
                        ClsFldRight.SetEveryone_FullControl_Win7(serverpath, "Valrelix", "Valrelix")
                        Clslogger.LogInfo("Folder Permission Successfully")
                    End If
                Catch ex As Exception
                    Clslogger.LogInfo("Folder Permission Failed.")
                End Try
            End If
            runVistaCheck()
            KillLiveUpdateExe()
            'Changes for 2011
            LeftMenu()
            LeftMenuSecond()
            add_datafields()
            Createqueryruntime()
            insertrate()
            Add_IsStandardDeductionField()

            'Changes for 2013
            CreateNewTable2013()
            Add_datafields2013()
            'End : Changes for 2013

            CreateRevisedReturnTable()
            add_datafieldsRevised()
            SetDefaultValuesRevised()
            OldDatabaseRemove()
            SetPrimaryKeyinRevisedTable()

            AddDDTransactionTempReport()
            AddTempTableDeductee()
            ' These deletes drop rows left with empty keys or all-zero amounts, and null cheque
            ' dates get a fixed placeholder date, before the user sees any data.
            ClsDLDataManager.executequery("Delete from DeducteeTransactions where DeducteeId=''", True)
            ClsDLDataManager.executequery("delete from EmployeesalaryDetails where fld1a = 0 and fld1b=0 and fld1c=0 and fld2=0 and fld4b=0 and fld4c=0 and fld6=0 and fld7=0 and fld8=0 and fld10=0 and fld11=0 and fld12=0 and surcharge=0 and Ecess=0 and fld13III=0 and fld15=0 and fld16=0 and fld17=0", True)
            ClsDLDataManager.executequery("delete from EmployeeChapVIADetails where [GrossAmt] = 0 and [DeductibleAmt]=0 and [QualifyingAmt]=0 and [Section]='' and [Description]=''", True)
            ClsDLDataManager.executequery("delete from EmployeeAllowances where AllDesc = '' and AllAmt=0", True)
            ClsDLDataManager.executequery("Delete from OrgBankDetails where BSRCode='' or bsrcode is Null ", True)
            ClsDLDataManager.executequery("Update HeadEntryTaxDeposit Set ChequeDate ='01/01/1900' where ChequeDate is null  ", True)
            LatestVersion()


            Dim strExec As String = ""
            ' Both Description columns, in the plain and the Revised table, are set to Text(100)
            ' on every start.
            strExec = "alter table EmployeeChapVIADetails Alter Description Text(100)"
            ClsDLDataManager.executequery(strExec, True)
            Clslogger.LogInfo("Column Description modified to the table EmployeeChapVIADetails")


            strExec = ""
            strExec = "alter table EmployeeChapVIADetailsRevised Alter Description Text(100)"
            ClsDLDataManager.executequery(strExec, True)
            Clslogger.LogInfo("Column Description modified to the table EmployeeChapVIADetailsRevised")

            ' Any result other than OK ends the process at once through End, so nothing after this
            ' line runs and FormClosing is not raised.
            If frmLogin.ShowDialog() = Windows.Forms.DialogResult.OK Then ' Login
            Else
                End
            End If


            Me.Show()
            Me.btnCreateOrganization.Focus()

            Me.Panel1.Focus()
            SetAccesslevel()
            fillyear(Me.CmbFinYear)
            ' A zero saved year is replaced by a default and saved. Registered users then see a
            ' stored year Y as Y, a dash, and the last two digits of Y+1.
            If My.Settings.GFiancialYear = 0 Then
                My.Settings.GFiancialYear = "2013"
                My.Settings.Save()
            End If
            If bRegisteredUser = True Then
                Me.CmbFinYear.Text = My.Settings.GFiancialYear & "-" & (My.Settings.GFiancialYear + 1).ToString.Substring(2, 2)
            End If


            RenameLiveupdateExes()
            Gmdi_visible = True
            ' Status bar item 0 shows today's date.
            Me.StatusStrip.Items(0).Text = Now.Date
            PnlMenu1.Width = Me.Width - Me.pnlPic.Width
            PnlMenu1.Top = Me.Top
            PnlMenu1.Visible = True

            DgvOrg.Dock = DockStyle.Fill
            filldataGridView(DgvOrg, "", "", False, "")
            setColumnWidth()


            ' The first four characters of the combo text are the start year before the dash, and
            ' that becomes gCurrentFinyear.
            gCurrentFinyear = Mid(CmbFinYear.Text, 1, 4)

            ' These fixed fractions override setColumnWidth. Column 0 gets a sixth plus 100,
            ' columns 1 and 2 a sixth minus 50, and columns 3 to 6 an eighth each. With a
            ' 1200-pixel grid that is 300, 150, 150 and 150. A grid with fewer than seven columns
            ' throws, and the catch skips the rest of Load.
            DgvOrg.Columns(0).Width = CInt(DgvOrg.Width / 6 + 100)
            DgvOrg.Columns(1).Width = CInt(DgvOrg.Width / 6 - 50)
            DgvOrg.Columns(2).Width = CInt(DgvOrg.Width / 6 - 50)
            DgvOrg.Columns(3).Width = CInt(DgvOrg.Width / 8)
            DgvOrg.Columns(4).Width = CInt(DgvOrg.Width / 8)
            DgvOrg.Columns(5).Width = CInt(DgvOrg.Width / 8)
            DgvOrg.Columns(6).Width = CInt(DgvOrg.Width / 8)
            DgvOrg.ReadOnly = True
            If bRegisteredUser = True Then
                Me.CmbFinYear.Text = My.Settings.GFiancialYear & "-" & (My.Settings.GFiancialYear + 1).ToString.Substring(2, 2)
            End If
            Panel1.Dock = DockStyle.Fill

            Panel5.Visible = False
            ' Sends a Tab keystroke and waits for it to be processed, which moves focus on by one
            ' control.
            My.Computer.Keyboard.SendKeys(vbTab, True)

            ' True means the date format was just changed and Application.Exit was called, so the
            ' rest of setup is skipped.
            If ChangeDtFormat() = True Then Exit Sub

            CmbSearch.Items.Clear()
            CmbSearch.Items.Add("By Organization")
            CmbSearch.Items.Add("By PAN")
            CmbSearch.Items.Add("By TAN")
            CmbSearch.SelectedIndex = 0

            SetDgvColors(DgvOrg)


            SetTable2013()
            ' The condition also matches null SectionCode, so those rows get an empty string too.
            ' The same update is applied to both deposit tables.
            ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit2013 set SectionCode='' where finyear=2013  and (SectionCode <> '' or sectioncode is null) ", True)

            ClsDLDataManager.executequery("Update  HeadEntryTaxDeposit set SectionCode='' where finyear=2013  and (SectionCode <> '' or sectioncode is null) ", True)


        Catch ex As Exception
            ' Any exception above stops the remaining setup. The user sees getErrorMsg and the
            ' exception is logged.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub
    Private Sub LatestVersion()
        Try
            ' A failure in GetVersion or GetVersionDescription is only logged, and the version
            ' label keeps its previous text.
            iVer = GetVersion()
            LblFinYearValue.Text = "Version: " & iVer & Space(1) & ", " & GetVersionDescription(iVer)
            Clslogger.LogInfo("Version : " & iVer)
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Records the current Top of three panels in fields. Setting Me.Top to 10 puts the window near
    ''' the top of the screen.
    ''' </summary>
    Sub LeftMenu()
        Me.pnlMain.Height = Me.Height - 40
        Me.Top = 10
        pnlImportManagementtop = pnlImportManagement.Top
        pnlAdministrationtop = Me.pnlAdministration.Top
        pnlHelptop = Me.pnlHelp.Top

    End Sub

    'Left first menu for Form 24Q, Form 26Q, Form 27Q, Form 27EQ
    Sub LeftMenuSecond()
        Me.Top = 10
        Me.pnlOrganization.Top = 0

        Me.pnlOrganization.Height = SecondPanelHeight
        Me.pnlForm24Q.Height = SecondPanelHeight
        Me.pnlForm26Q.Height = SecondPanelHeight
        Me.pnlForm27Q.Height = SecondPanelHeight
        Me.pnlForm27EQ.Height = SecondPanelHeight
        Me.pnlGenerateFVU.Height = SecondPanelHeight
        Me.pnlDataBank.Height = SecondPanelHeight
        Me.pnlReports.Height = SecondPanelHeight
        Me.pnlSecondMenuHelp.Height = SecondPanelHeight
        Me.pnlExitSecond.Height = SecondPanelHeight


        ' Panels stack without gaps: panel k sits at k times SecondPanelHeight. With 34, the exit
        ' panel sits at 306 and ends at 340.
        Me.pnlForm24Q.Top = SecondPanelHeight
        Me.pnlForm26Q.Top = SecondPanelHeight * 2
        Me.pnlForm27Q.Top = SecondPanelHeight * 3
        Me.pnlForm27EQ.Top = SecondPanelHeight * 4
        Me.pnlGenerateFVU.Top = SecondPanelHeight * 5
        Me.pnlDataBank.Top = SecondPanelHeight * 6
        Me.pnlReports.Top = SecondPanelHeight * 7
        Me.pnlSecondMenuHelp.Top = SecondPanelHeight * 8
        Me.pnlExitSecond.Top = SecondPanelHeight * 9

        pnlForm24QTop = Me.pnlForm24Q.Top
        pnlForm26QTop = Me.pnlForm26Q.Top
        pnlForm27QTop = Me.pnlForm27Q.Top
        pnlForm27EQTop = Me.pnlForm27EQ.Top
        pnlGenerateFVUtop = Me.pnlGenerateFVU.Top
        pnlDataBanktop = Me.pnlDataBank.Top
        pnlReportstop = Me.pnlReports.Top

        Panel5.Height = Me.Height - 40
    End Sub

    ''' <summary>
    ''' Shares are the grid width divided by one less than the column count. With six columns and a
    ''' 1000-pixel grid, columns 1, 2 and 4 get 200, column 0 gets 202, column 3 is fixed at 150 and
    ''' column 5 is hidden. At least six columns are needed.
    ''' </summary>
    Private Sub setColumnWidth()
        Dim intColumnCount As Integer = Me.DgvOrg.ColumnCount
        If intColumnCount > 0 Then
            Me.DgvOrg.Columns(0).Width = (DgvOrg.Width / (intColumnCount - 1)) + 2
            Me.DgvOrg.Columns(1).Width = (DgvOrg.Width / (intColumnCount - 1))
            Me.DgvOrg.Columns(2).Width = (DgvOrg.Width / (intColumnCount - 1))
            Me.DgvOrg.Columns(3).Width = 150
            Me.DgvOrg.Columns(4).Width = (DgvOrg.Width / (intColumnCount - 1))
            Me.DgvOrg.Columns(5).Visible = False

        End If
    End Sub

#End Region

    ''' <summary>
    ''' Returns True only after both registry values were written, the restart message was shown and
    ''' Application.Exit was called. Load stops its setup on True.
    ''' </summary>
    Private Function ChangeDtFormat() As Boolean
        Dim ablnY As Boolean = False
        Try

            Dim strSDate, strSShortDate As String
            Dim inti As Integer = -2147483647
            ' The same number is passed as the hive for both reads, and it must match one of
            ' RegValue's cases to read anything.
            strSDate = RegValue(inti, "Control Panel\International", "sDate")
            Dim int As Integer = -2147483647
            strSShortDate = RegValue(int, "Control Panel\International", "sShortDate")

            ' A change is offered if either the separator is not "/" or the short-date pattern is
            ' not dd/MM/yyyy. Option Compare Text makes both checks ignore case, so dd/mm/yyyy
            ' counts as correct.
            If strSDate <> "/" Or strSShortDate <> "dd/MM/yyyy" Then

                If ShowMessage(sProdName & " require DD/MM/YYYY format. " & vbNewLine & "Do you wish to change the Format of Date ", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    ' AndAlso skips the second write when the first fails. If only the second
                    ' fails, the separator stays changed and the user is told the format could not
                    ' be changed.
                    If WriteValue(Microsoft.Win32.Registry.CurrentUser, "Control Panel\International", "sDate", "/") AndAlso WriteValue(Microsoft.Win32.Registry.CurrentUser, "Control Panel\International", "sShortDate", "dd/MM/yyyy") Then
                        ShowMessage("Date format has been succesfully changed, Kindly restart the application", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        ablnY = True
                        Application.Exit()
                    Else
                        ShowMessage("Date format could not be changed.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                Else

                End If

            Else

            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try

        Return ablnY
    End Function

    ''' <summary>
    ''' A hive outside the six cases leaves objParent Nothing. OpenSubKey then throws, and the catch
    ''' puts the message in ErrInfo and returns an empty string. A missing key also gives an empty
    ''' string, and CStr of a missing value gives one too.
    ''' </summary>
    Public Function RegValue(ByVal Hive As Microsoft.Win32.RegistryHive, ByVal Key As String, ByVal ValueName As String, Optional ByRef ErrInfo As String = "") As String
        Dim objParent As Microsoft.Win32.RegistryKey = Nothing
        Dim objSubkey As Microsoft.Win32.RegistryKey = Nothing
        Dim sAns As String = ""
        Select Case Hive
            Case Microsoft.Win32.RegistryHive.ClassesRoot
                objParent = Microsoft.Win32.Registry.ClassesRoot
            Case Microsoft.Win32.RegistryHive.CurrentConfig
                objParent = Microsoft.Win32.Registry.CurrentConfig
            Case Microsoft.Win32.RegistryHive.CurrentUser
                objParent = Microsoft.Win32.Registry.CurrentUser
            Case Microsoft.Win32.RegistryHive.LocalMachine
                objParent = Microsoft.Win32.Registry.LocalMachine
            Case Microsoft.Win32.RegistryHive.PerformanceData
                objParent = Microsoft.Win32.Registry.PerformanceData
            Case Microsoft.Win32.RegistryHive.Users
                objParent = Microsoft.Win32.Registry.Users
        End Select

        Try
            objSubkey = objParent.OpenSubKey(Key)
            If Not objSubkey Is Nothing Then
                sAns = CStr(objSubkey.GetValue(ValueName))
                objSubkey.Close()
            End If
        Catch ex As Exception
            ErrInfo = ex.Message
        End Try
        Return sAns
    End Function

    ''' <summary>
    ''' Opens the subkey writable, creating it if absent, then sets the value. Any exception, such
    ''' as denied access, returns False instead of propagating.
    ''' </summary>
    Public Function WriteValue(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String, ByVal ValueName As String, ByVal Value As Object) As Boolean
        Dim blnResult As Boolean
        Try
            Dim objSubKey As Microsoft.Win32.RegistryKey = ParentKey.OpenSubKey(SubKey, True)
            If objSubKey Is Nothing Then objSubKey = ParentKey.CreateSubKey(SubKey)
            objSubKey.SetValue(ValueName, Value)
            objSubKey.Close()
            blnResult = True
        Catch ex As Exception
            blnResult = False
        End Try
        Return blnResult
    End Function

End Class
