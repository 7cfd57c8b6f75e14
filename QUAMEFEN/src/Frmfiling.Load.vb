' Prepares the filing window when it loads and restores the main window's title when it closes. On
' load it sizes the form to fill the tab master, hides the warning and review pages and the page
' named "TabPage4", and selects the working quarter before loadDetail fills the form. For a 24Q
' return in quarter 4 it also runs a one-time salary tax update and loads annexure 2. Escape
' closes and disposes the form.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Net.Http
Imports DataAccessLayer
Imports GenricClass.Common
Imports GenricClass.Common.ExcelLib
Imports GenricClass.CommonLib
Imports Newtonsoft.Json
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Partial Public Class Frmfiling
    Inherits Telerik.WinControls.UI.RadForm

    Private WithEvents btnExport As Telerik.WinControls.UI.RadButton

    Private Sub Frmfiling_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        FrmRegular.Text = sProdName & "-" & gCurrentOrgName
    End Sub
    Private Sub Frmfiling_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Asc returns the character code, so Escape's code 27 matches Keys.Escape.
        Select Case (Asc(e.KeyChar))
            Case Keys.Escape
                Me.Close()
                Me.Dispose()
        End Select
    End Sub
    Private Sub Frmfiling_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Timer1.Enabled = False
        IsPageClose = False
        Try
            ' Errors from column sizing are swallowed so the rest of Load still runs.
            DataGridViewChallan.BestFitColumns(BestFitColumnMode.AllCells)
            DataGridViewDeductee.BestFitColumns(BestFitColumnMode.AllCells)

            DataGridViewSalary.AutoSizeRows = True
        Catch ex As Exception

        End Try

        Try

            TabControl1.Pages.Remove(TbPageWarning)
            If TabControl1.Pages.Contains(TbPageReview) Then
                TabControl1.Pages.Remove(TbPageReview)
            End If

            drive = Application.StartupPath.Substring(0, 1)
            Me.Top = 0
            Me.Left = 0
            Me.Width = FrmTabMaster.DisplayRectangle.Width - 5

            ' If the display is 800 high and a 24-high menu is visible, the form height is 800 -
            ' 24 - 30 = 746.
            Dim myHeight As Integer = (IIf(FrmTabMaster.MenuStrip.Visible = True, FrmTabMaster.MenuStrip.Height, 0))
            Me.Height = FrmTabMaster.DisplayRectangle.Height - myHeight - 30
            ' TPANX2 keeps a reference to the page after it is removed from the tabs.
            TPANX2 = CType(TabControl1.Pages("TabPage4"), Telerik.WinControls.UI.RadPageViewPage)
            If Not IsNothing(TPANX2) Then
                TabControl1.Pages.Remove(TPANX2)

            End If
        Catch ex As Exception
        End Try
        Try
            qtr = 0
            sreturnform = gCurrentFormCode
            ToolStripComboBoxQuarter.SelectedIndex = 0
            WebBrowser1.Visible = False
            ToolStripButton4.Enabled = False
            ToolStripButton5.Enabled = False
            Orgid = My.Settings.gCurrentOrgID
            If bRegisteredUser = True Then
                ' The combo index is zero-based, so quarter 3 selects index 2; unregistered users
                ' keep index 0.
                ToolStripComboBoxQuarter.SelectedIndex = gCurrentQuarter - 1
            End If
            loaddetail()
            If sreturnform = "24Q" And gCurrentQuarter = 4 Then
                ' Saving the flag in the settings means the update runs once, not on every load.
                If My.Settings.iUpFlag = False Then
                    UpSalaryWholeTax(Orgid, finyear, "")

                    My.Settings.iUpFlag = True
                    My.Settings.Save()
                End If
                loadAnnexure2()
            End If
            firstTimeLoad = False
            ToolStripComboBoxQuarter.Focus()
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub


End Class
