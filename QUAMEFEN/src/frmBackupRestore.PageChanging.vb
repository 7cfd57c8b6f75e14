' Switches the backup/restore form between its modes as the user changes page, and makes string
' comparisons in this file ignore case. Before any listed page is entered, the folder extracted
' from the restore file is removed. The chosen page then shows one of three panels at the shared
' location iLoc. The two restore pages first call OpenRestore with their own grid and cancel the
' page change when it returns False. A separate handler limits editing in DgvBack.
Option Compare Text

Imports Telerik.WinControls.UI
Imports System.IO

Partial Public Class frmBackupRestore
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub RadPageView1_SelectedPageChanging(sender As Object, e As RadPageViewCancelEventArgs) Handles RadPageView1.SelectedPageChanging
        ' The event fires before the switch, so setting e.Cancel keeps the current page. Under
        ' Option Compare Text, page names match in any case, and pages not listed change nothing.
        Select Case DirectCast(e.Page, RadPageViewPage).Name
            Case "RadPageViewPage1"
                ' The extraction folder is the restore file path with its extension removed.
                ' For example, "D:\Bak\data.ZIP" gives "D:\Bak\data".
                ' It is deleted recursively with everything in it.
                If Directory.Exists(Path.ChangeExtension(ResFilePath, Nothing)) Then
                    Directory.Delete(Path.ChangeExtension(ResFilePath, Nothing), True)
                End If
                ' Only one panel stays visible: the other two are collapsed before the chosen one
                ' is shown at iLoc.
                PartialBackup.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                PartialRestore.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                FullBackup.Visibility = Telerik.WinControls.ElementVisibility.Visible
                FullBackup.DesiredLocation = iLoc
                tlsBackup.Text = "Start Backup"
                Label1.Text = "Backup should be taken on regular basis to Safe guard your data"
                lblGuidance.Text = "To take Backup press Start Backup button."
                optBackUp.Checked = True
            Case "RadPageViewPage2"
                If Directory.Exists(Path.ChangeExtension(ResFilePath, Nothing)) Then
                    Directory.Delete(Path.ChangeExtension(ResFilePath, Nothing), True)
                End If
                PartialRestore.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                FullBackup.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                PartialBackup.Visibility = Telerik.WinControls.ElementVisibility.Visible
                PartialBackup.DesiredLocation = iLoc
                ' LoadGrid runs on every visit to this page, not just the first.
                LoadGrid()
            Case "RadPageViewPage3"
                If Directory.Exists(Path.ChangeExtension(ResFilePath, Nothing)) Then
                    Directory.Delete(Path.ChangeExtension(ResFilePath, Nothing), True)
                End If
                ' If OpenRestore returns False, the switch is cancelled and the panels keep their
                ' previous visibility.
                If OpenRestore(DgvRes) = False Then
                    e.Cancel = True
                Else
                    FullBackup.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                    PartialBackup.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                    PartialRestore.Visibility = Telerik.WinControls.ElementVisibility.Visible
                    PartialRestore.DesiredLocation = iLoc
                End If
            Case "RadPageViewPage4"
                If Directory.Exists(Path.ChangeExtension(ResFilePath, Nothing)) Then
                    Directory.Delete(Path.ChangeExtension(ResFilePath, Nothing), True)
                End If
                ' This is the same as page 3 but loads DgvResTDS instead of DgvRes.
                If OpenRestore(DgvResTDS) = False Then
                    e.Cancel = True
                Else
                    FullBackup.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                    PartialBackup.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                    PartialRestore.Visibility = Telerik.WinControls.ElementVisibility.Visible
                    PartialRestore.DesiredLocation = iLoc
                End If

            Case "RadPageViewPage5"
                If Directory.Exists(Path.ChangeExtension(ResFilePath, Nothing)) Then
                    Directory.Delete(Path.ChangeExtension(ResFilePath, Nothing), True)
                End If
                ' This page is never selected: after the restore and the refresh of fTab.DgvOrg,
                ' the switch is always cancelled, so the tab acts as a command.
                RestoreMdbBackUpSqlDB()
                modCommon.fillRaddataGridView(fTab.DgvOrg, "", "", False, "")
                e.Cancel = True
        End Select
    End Sub
    Private Sub DgvBack_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles DgvBack.CellBeginEdit
        ' Only the first column (index 0) is editable, and edits to any other column are cancelled
        ' before they start.
        If e.ColumnIndex <> 0 Then
            e.Cancel = True
        End If
    End Sub
End Class
