' Sets up and tears down this form: on load it maximizes the form, looks up the organization name
' for the current org and financial year, arranges toolbar panels by year, fills the status bar,
' and starts a blinking update notice when a newer version is recorded. On closing it restores the
' ValrelixETDS theme and shows fTab again. Load relies on shared globals such as gCurrentFinyear,
' gCurrentQuarter and StrCmbFormCode being set beforehand.
Option Compare Text
Imports System.Data.SqlClient
Imports Telerik.WinControls
Imports DataAccessLayer

Partial Public Class frmRevisedM
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub FrmRegular_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'Change theme back to the original ValrelixETDS theme when this form is closed
        Telerik.WinControls.ThemeResolutionService.LoadPackageFile(Application.StartupPath + "\" + "ValrelixETDS.tssp")
        Telerik.WinControls.ThemeResolutionService.ApplicationThemeName = "ValrelixETDS"
        DataAccessLayer.ModCommon.ChangeTheme("ValrelixETDS")
        Me.fTab.Visible = True
        Me.fTab.MaximizeBox = False
    End Sub
    Private Sub FrmRegular_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        Me.WindowState = FormWindowState.Maximized
        Me.ShowInTaskbar = True

        ClosePrv = False


        RevisedQtr = gCurrentQuarter
        ' Single quotes in the org ID are doubled so the value stays inside its SQL string
        ' literal.
        gCurrentOrgName = ClsDLDataManager.GetScalarValue("Select OrgName from OrganizationMasterRevised where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and Finyear=" & gCurrentFinyear & " ")
        ' With no matching organization, the status bar, panel layout and version check are all
        ' skipped.
        If gCurrentOrgName = "" Then
            Exit Sub
        End If
        ' Builds the two-digit end year: 2023 gives "23", plus one is "24". For 2008, "08" plus
        ' one is 9, which is padded to "09".
        Dim currentFinMonth As String = IIf(CStr(CType(Mid(CStr(gCurrentFinyear), 3, 4), Integer) + 1).Length = 1, "0" & CType(Mid(CStr(gCurrentFinyear), 3, 4), Integer) + 1, CStr(CType(Mid(CStr(gCurrentFinyear), 3, 4), Integer) + 1))

        ' Before 2021 RadPanel2 is hidden and the other four panels each move 135 pixels left to
        ' close its gap.
        If gCurrentFinyear < 2021 Then
            RadPanel2.Visible = False
            RadPanel10.Location = New Point(4, 1)
            RadPnlUploadTDSReturn.Location = New Point(74, 1)
            RadPanel11.Location = New Point(149, 1)
            RadPanelImpDataBank.Location = New Point(216, 1)
        Else
            RadPanel2.Visible = True
            RadPanel10.Location = New Point(139, 1)
            RadPnlUploadTDSReturn.Location = New Point(209, 1)
            RadPanel11.Location = New Point(284, 1)
            RadPanelImpDataBank.Location = New Point(351, 1)
        End If

        Application.DoEvents()

        ToolStripStatusLabel2.Text = Space(10) & CStr(Now.Date) & Space(10)
        ' Ampersands are doubled so the label shows them instead of treating them as mnemonic
        ' markers.
        ToolStripStatusLabel4.Text = Space(10) & Replace(gCurrentOrgName, "&", "&&").ToUpper & Space(10)
        ToolStripStatusLabel6.Text = Space(10) & "Quarter - " & RevisedQtr & Space(10)
        ToolStripStatusLabel8.Text = Space(10) & "FY(" & gCurrentFinyear & "-" & currentFinMonth & ")" & Space(10)

        ToolStripStatusLabel10.Text = Space(10) & "FormCode - " & StrCmbFormCode & Space(10)
        LatestVersion()
        Dim myUpdate As String
        myUpdate = ClsDLDataManager.GetScalarValue("SELECT [Text] FROM pickcode WHERE pickcode=0")
        ' An empty stored version falls back to the running one, so no notice appears.
        If myUpdate = "" Then myUpdate = GetVersion()
        If CInt(myUpdate) > GetVersion Then
            ' The blinking notice is shown only when no debugger is attached.
            If Debugger.IsAttached = False Then
                myTimer.Interval = 1000
                AddHandler myTimer.Tick, AddressOf Timer_Tick
                RadLabelElement2.Text = "New Update " & myUpdate & " Available."
                RadLabelElement2.Visibility = ElementVisibility.Visible
                myTimer.Start()
            End If
        End If
    End Sub
    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each tick flips the label between white and yellow, which makes it blink.
        myTimer.Interval = 900
        If RadLabelElement2.ForeColor <> Color.White Then
            RadLabelElement2.ForeColor = Color.White
        Else
            RadLabelElement2.ForeColor = Color.Yellow
        End If
        Application.DoEvents()
    End Sub
    Private Sub LatestVersion()
        Try
            iVer = GetVersion()
            ToolStripStatusLabelVersion.Text = Space(10) & "Version: " & iVer & Space(10)
            Clslogger.LogInfo("Version : " & iVer)
        Catch ex As Exception
            Clslogger.LogInfo("Version No. show in Status bar: Method Name : LatestVersion")
        End Try
    End Sub

    Private Sub RadPageView1_SelectedPageChanging(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.RadPageViewCancelEventArgs)
    End Sub

End Class
