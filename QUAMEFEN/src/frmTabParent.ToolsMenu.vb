Imports System

Imports FldRight.Utilities.ExcelFilesImport
Imports DataAccessLayer

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
Partial Public Class frmTabParent
    Inherits System.Windows.Forms.Form

    Private Sub DownloadChallanStatusInquiryCSIFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DownloadChallanStatusInquiryCSIFileToolStripMenuItem.Click
        Try
            ' The portal page is launched only when the connection check passes; otherwise the
            ' user gets a notice and nothing is opened.
            If IsConnectionAvailable() Then
                Process.Start("https://tin.tin.nsdl.com/oltas/index.html")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            ' Any failure from the launch is reported through getErrorMsg and not rethrown, so the
            ' menu stays usable.
            getErrorMsg()
        End Try
    End Sub

    Private Sub Form24QToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Form24QToolStripMenuItem.Click
        UpdateAllowences()
    End Sub

    Private Sub pnlMain_Paint(sender As Object, e As PaintEventArgs) Handles pnlMain.Paint

    End Sub

    Private Sub LinkLabel10_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel10.LinkClicked
        If btnClick = 3 Then
            Try
                Dim xfrm As FrmUserInfoDetails = New FrmUserInfoDetails
                xfrm.BringToFront()
                ' ShowDialog is modal, so the main window waits until the details form closes.
                xfrm.ShowDialog()
                xfrm.Dispose()
            Catch ex As Exception
                getErrorMsg()
                Clslogger.LogInfo(ex)
            End Try
        End If

    End Sub

    Private Sub CalculatorToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles CalculatorToolStripMenuItem2.Click
        GetOtherTools(OtherTools.Calc)
    End Sub

    Private Sub NotepadToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles NotepadToolStripMenuItem2.Click
        GetOtherTools(OtherTools.notepad)
    End Sub

    Private Sub PreparationOfTANApplicationformNo49BAndTANModificationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreparationOfTANApplicationformNo49BAndTANModificationToolStripMenuItem.Click
        Try
            ' Same connection check as the challan status link, with the same notice when offline.
            If IsConnectionAvailable() Then
                Process.Start("https://tin.tin.nsdl.com/tan/form49B.html")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
    Public Sub OpenEditEdit12BA()
        If ClsDLOrganization.IsActiveOrganizationExists() Then
            ShowMessage("Please Create an Orgsnisation first", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Return
        End If
        FrmEdit12BADetails.MdiParent = Me
        pnlMain.Controls.Add(FrmEdit12BADetails)
        FrmEdit12BADetails.Dock = DockStyle.Fill
        FrmEdit12BADetails.Show()
        FrmEdit12BADetails.BringToFront()

        ' Runs after Show, so the edit screen is already displayed when other forms are closed by
        ' name.
        closeOtherForm(FrmEdit12BADetails.Name)
        ' The key check keeps reopening this screen from adding the same name twice.
        If Not SCurrentFormList.ContainsKey(FrmEdit12BADetails.Name) Then
            SCurrentFormList.Add(FrmEdit12BADetails.Name, FrmEdit12BADetails)
        End If
    End Sub

End Class
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
