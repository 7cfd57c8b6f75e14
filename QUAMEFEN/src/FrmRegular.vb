Imports System.Data.SqlClient
Imports System.Math
Imports System.Security.Permissions
Imports System.ServiceProcess
Imports System.Threading
Imports System.Web
Imports DataAccessLayer
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Imports Telerik.WinControls.UI


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmRegular
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents RadMenuItem64 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem65 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem66 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem70 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem71 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents SepRegister As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem68 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem69 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadDock1 As Telerik.WinControls.UI.Docking.RadDock
    Friend WithEvents ToolWindow1 As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents ToolTabStrip1 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents DocumentContainer1 As Telerik.WinControls.UI.Docking.DocumentContainer
    Friend WithEvents DocumentTabStrip1 As Telerik.WinControls.UI.Docking.DocumentTabStrip
    Friend WithEvents DocumentWindow1 As Telerik.WinControls.UI.Docking.DocumentWindow
    Friend WithEvents RadMenuItem1 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents DemoBar As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents DemoLabel As Telerik.WinControls.UI.RadLabelElement
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, and only while the message loop is
    ''' running. Its handlers can update controls directly, but the window stops responding until
    ''' each handler returns.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents RadMenuItem2 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem6 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents MnuRegister As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem67 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents SepSupport As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents MnuSupport As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem72 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents lblVer As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator5 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents RadMenuItem73 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadThemeManager1 As Telerik.WinControls.RadThemeManager
    Friend WithEvents RadMenuItemExemptDeductionReport As Telerik.WinControls.UI.RadMenuItem
    ''' <summary>
    ''' This is a standard Windows Forms Label, not a Telerik element, so RadThemeManager1 does not
    ''' style it like the surrounding Rad controls.
    ''' </summary>
    Friend WithEvents lblWait As System.Windows.Forms.Label
    ''' <summary>
    ''' Timer2 follows the same threading rule as Timer1. If both timers fire, their Tick handlers
    ''' run one after the other on the UI thread, never at the same time.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents RadMenu2 As Telerik.WinControls.UI.RadMenu
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' These are public fields with no property wrapper, so any code holding this form can
    ''' overwrite them and nothing here checks the values. Until assigned, fTab is Nothing,
    ''' Auth12BACheck is 0 and gAckFormName is Nothing rather than an empty string. Code that reads
    ''' them must handle those starting values.
    ''' </summary>
    Public fTab As FrmMDI
    Public gAckFormName As String



    ''' <summary>
    ''' Shows the FD-interest page only for a group whose name holds "ZALTAREL BANK" from 2020 on
    ''' (the rule of FrmMDI.UpdateFDInterestMenu, applied to this open workspace).
    ''' </summary>
    Public Sub UpdateFDInterestMenu()
        IsZaltarelBankUser = ("" & My.Settings.GroupName).ToUpper.Contains("ZALTAREL BANK") And gCurrentFinyear >= 2020
        If Not IsZaltarelBankUser Then
            RadPageView1.Controls.Remove(PageFDCal)
        ElseIf Not RadPageView1.Controls.Contains(PageFDCal) Then
            RadPageView1.Controls.Add(PageFDCal)
            RadPageView1.Pages.ChangeIndex(PageFDCal, 6)
        End If
    End Sub

    ''' <summary>Shows or hides the "Please wait" notice over the hosted screen.</summary>
    Public Sub SetLoading(ByVal bLoading As Boolean)
        lblWait.Visible = bLoading
        If bLoading Then lblWait.BringToFront()
        lblWait.Refresh()
    End Sub

    ''' <summary>Blinks the demo notice (Timer1) or the "New Update ... Available." notice set in FrmRegular_Load.</summary>
    Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        DemoLabel.ForeColor = If(DemoLabel.ForeColor = Color.Red, Color.Blue, Color.Red)
    End Sub

    ''' <summary>Hosts the exempt / deduction report of Form 24Q in PnlMain, like the other 24Q screens.</summary>
    Private Sub OpenReportExemptDeduction()
        ClosePrvForms("")
        gCurrentFormCode = "24Q"
        FrmExemptDeductionReport.TopLevel = False
        FrmExemptDeductionReport.FormBorderStyle = FormBorderStyle.None
        PnlMain.Controls.Add(FrmExemptDeductionReport)
        FrmExemptDeductionReport.Dock = DockStyle.Fill
        FrmExemptDeductionReport.BringToFront()
        FrmExemptDeductionReport.Show()
        Me.Text = sProdName & "-" & gCurrentOrgName & " - Exempt / Deduction Report"
    End Sub

    Private Sub RadMenuItemExemptDeductionReport_Click(sender As Object, e As EventArgs) Handles RadMenuItemExemptDeductionReport.Click
        OpenReportExemptDeduction()
    End Sub

    ''' <summary>Report Form 16, as the node NodeRep16 of the 24Q tree.</summary>
    Private Sub RadMenuItem10_Click(sender As Object, e As EventArgs) Handles RadMenuItem10.Click
        ShowSelectedListType(CStr(IIf(gCurrentFinyear < 2021, "", My.Settings.ShowFrm16ListType)))
        FrmEditSalary.ToolStripButton6.Visibility = Telerik.WinControls.ElementVisibility.Visible
    End Sub

    ''' <summary>Report Form 27D, as the node NodeRep27d of the 27EQ tree.</summary>
    Private Sub RadMenuItem30_Click(sender As Object, e As EventArgs) Handles RadMenuItem30.Click
        OpenForthLink("27EQ")
    End Sub

    ''' <summary>Group Master, as the node NodeGrpMaster of the organisation tree.</summary>
    Private Sub RadMenuItem67_Click(sender As Object, e As EventArgs) Handles RadMenuItem67.Click
        ClosePrvForms()
        Dim child As New FrmAddGroup
        child.TopLevel = False
        child.FromOrg = False
        child.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        PnlMain.Controls.Add(child)
        child.Dock = DockStyle.Fill
        child.BringToFront()
        child.Show()
    End Sub

    ''' <summary>Help > Support (registered users), as the main window's Support node.</summary>
    Private Sub MnuSupport_Click(sender As Object, e As EventArgs) Handles MnuSupport.Click
        Try
            If IsConnectionAvailable() = True Then
                modCommon.CreateChatHtml()
                Process.Start(modCommon.SupportChatlinkUrl)
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The status-bar notice: "Demo Version" opens the registration as Help > Register does; the
    ''' "New Update ... Available." notice starts the live update as the main window's does.
    ''' </summary>
    Private Sub DemoLabel_Click(sender As Object, e As EventArgs) Handles DemoLabel.Click
        Try
            If Not bRegisteredUser Then
                CryptoCls.DoRegistration()
            ElseIf IsConnectionAvailable() = True Then
                KillLiveUpdateExe()
                Process.Start(Application.StartupPath & "\eTdsLiveUpdate.exe")
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>Alt+H opens the Help page, the main window's key for its Help page.</summary>
    Private Sub FrmRegular_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
        If e.Alt And e.KeyCode = Keys.H Then RadPageView1.SelectedPage = PageHelp
    End Sub
End Class
