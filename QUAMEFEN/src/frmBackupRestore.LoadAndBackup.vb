' Runs the backup screen. On load it picks the data folder: the application folder when
' iUserClient is 1, otherwise the log server's share. It also fills the financial-year list and
' shows the full-backup panel. BackUp copies Etds2012.mdb to the path in BckPath, then optionally
' copies that file on to the sync folder that GetDropBoxPath stored in ChkDrop.Tag. Alt shortcuts
' press the buttons of whichever panel is visible. Option Compare Text makes string comparisons
' here, such as the "NA" tag check, ignore case.
Option Compare Text

Imports Telerik.WinControls.UI
Imports System.Text
Imports DataAccessLayer

Partial Public Class frmBackupRestore
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmBackupRestore_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' ResFilePath with its extension dropped names a working folder, for example C:\x\res.zip
        ' gives C:\x\res. That folder and everything in it is deleted each time the form closes.
        If IO.Directory.Exists(System.IO.Path.ChangeExtension(ResFilePath, Nothing)) Then
            IO.Directory.Delete(System.IO.Path.ChangeExtension(ResFilePath, Nothing), True)
        End If
        Me.optBackUp.Checked = False
        Me.optRepair.Checked = False
        Me.optRestore.Checked = False
    End Sub

    Private Sub frmBackupRestore_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The shortcuts act only on the panel that is visible; if no panel is visible, nothing
        ' happens. Because = binds tighter than And, each test reads as Alt together with KeyCode
        ' equal to the letter.
        If e.Alt And e.KeyCode = Keys.C Then
            If Me.FullBackup.Visibility = Telerik.WinControls.ElementVisibility.Visible Then
                Me.tlsClose.PerformClick()
            ElseIf Me.PartialBackup.Visibility = Telerik.WinControls.ElementVisibility.Visible Then
                Me.ParBackClose.PerformClick()
            ElseIf Me.PartialRestore.Visibility = Telerik.WinControls.ElementVisibility.Visible Then
                Me.ParResClose.PerformClick()
            End If
        ElseIf e.Alt And e.KeyCode = Keys.P Then
            If Me.FullBackup.Visibility = Telerik.WinControls.ElementVisibility.Visible Then
                Me.tlsBackup.PerformClick()
            ElseIf Me.PartialBackup.Visibility = Telerik.WinControls.ElementVisibility.Visible Then
                Me.CommandBarButton5.PerformClick()
            ElseIf Me.PartialRestore.Visibility = Telerik.WinControls.ElementVisibility.Visible Then
                Me.CommandBarButton7.PerformClick()
            End If
        ElseIf e.Alt And e.KeyCode = Keys.F Then
            If Me.PartialBackup.Visibility = Telerik.WinControls.ElementVisibility.Visible Then
                Me.CmbFinYear.Select()
            End If
        End If

    End Sub

    Private Sub frmBackupRestore_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape arrives as character 27, the same value as Keys.Escape, so comparing Asc with the
        ' enum works.
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub
#Region "Functions"

    ''' <summary>
    ''' Only organizations with ArchiveOrg = 0 are listed, sorted by name. The inner join drops any
    ''' organization that has no OrgTDSDetail row, and the two usermaster outer joins add no
    ''' selected columns.
    ''' </summary>
    Private Sub LoadGrid()
        Dim sStr, sColName() As String
        Dim Dtbl As DataTable
        Dim strFields As String = "M.OrgName as [Organization Name],D.PAN as [PAN Number],D.TAN as [TAN Number], M.OrgId"
        sStr = "Select " & strFields & " from ((( OrganizationMaster M inner join OrgTDSDetail D on M.orgid = D.orgid ) left outer join usermaster UM on M.Createdby = UM.Userid )  left outer join usermaster UM1 on M.LastUpdatedby = UM1.Userid) " & _
               " where M.ArchiveOrg = 0 order by M.OrgName"
        Dtbl = ClsDLDataManager.getTable(sStr, True, False)
        Me.DgvBack.DataSource = Nothing
        Me.DgvBack.DataSource = Dtbl
        ' Grid columns 1 to 4 are bound by position to query columns 0 to 3 (name, PAN, TAN,
        ' OrgId), so reordering the select list changes what each grid column shows. Grid column 0
        ' is not bound here.
        Me.DgvBack.Columns(1).FieldName = Dtbl.Columns(0).ColumnName.ToString()
        Me.DgvBack.Columns(2).FieldName = Dtbl.Columns(1).ColumnName.ToString()
        Me.DgvBack.Columns(3).FieldName = Dtbl.Columns(2).ColumnName.ToString()
        Me.DgvBack.Columns(4).FieldName = Dtbl.Columns(3).ColumnName.ToString()


    End Sub
#End Region

    Private Sub frmBackupRestore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)

        optRepair.Visible = False
        ' When iUserClient is not 1, Glpath becomes the UNC root of Log_Server, for example \\
        ' followed by the server name, and restore and repair are disabled.
        If iUserClient = 1 Then
            Glpath = My.Application.Info.DirectoryPath

        Else
            Glpath = "\\" & Log_Server
            optRestore.Enabled = False
            optRepair.Enabled = False
        End If
        CmbFinYear.Items.Clear()
        ' ALL sits at index 0 and is selected by default; the years follow, newest first.
        CmbFinYear.Items.Add("ALL")
        CmbFinYear.Items.Add("2025-26")
        CmbFinYear.Items.Add("2024-25")
        CmbFinYear.Items.Add("2023-24")
        CmbFinYear.Items.Add("2022-23")
        CmbFinYear.Items.Add("2021-22")
        CmbFinYear.Items.Add("2020-21")
        CmbFinYear.Items.Add("2019-20")
        CmbFinYear.Items.Add("2018-19")
        CmbFinYear.Items.Add("2017-18")
        CmbFinYear.Items.Add("2016-17")
        CmbFinYear.Items.Add("2015-16")
        CmbFinYear.Items.Add("2014-15")
        CmbFinYear.Items.Add("2013-14")
        CmbFinYear.Items.Add("2012-13")
        CmbFinYear.Items.Add("2011-12")
        CmbFinYear.Items.Add("2010-11")
        CmbFinYear.Items.Add("2009-10")
        CmbFinYear.Items.Add("2008-09")
        CmbFinYear.Items.Add("2007-08")
        CmbFinYear.SelectedIndex = 0
        iLoc = FullBackup.DesiredLocation
        ' All three panels are collapsed before FullBackup is shown, so exactly one panel is
        ' visible afterwards, which the Alt shortcuts depend on.
        FullBackup.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        PartialBackup.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        PartialRestore.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        RadPageView1.SelectedPage = RadPageView1.Pages(0)
        FullBackup.Visibility = Telerik.WinControls.ElementVisibility.Visible
        Me.tlsBackup.Text = "Start Backup"
        Me.Label1.Text = "Backup should be taken on regular basis to Safe guard your data"
        lblGuidance.Text = "To take Backup press Start Backup button."
        optBackUp.Checked = True
        Me.RadPageView1.Pages.Item(2).Enabled = False
        Me.RadPageView1.Pages.Item(2).ForeColor = Color.White
        Me.RadPageView1.Pages.Item(3).Enabled = False
        Me.RadPageView1.Pages.Item(3).ForeColor = Color.White
        Me.RadPageView1.Pages.Item(4).Enabled = False
        Me.RadPageView1.Pages.Item(4).ForeColor = Color.White

        Dim strpath As String = ""
        ' When no sync folder is found, the checkbox is hidden and its Tag is set to NA, which
        ' BackupToDropbox checks before copying.
        If GetDropBoxPath(strpath) = True Then
            ChkDrop.Enabled = True
            ChkDrop.Tag = strpath
        Else
            ChkDrop.Enabled = False
            ChkDrop.Visible = False
            ChkDrop.Tag = "NA"
        End If
        Me.optBackUp.Select()
        ' Index 4 is removed before index 3 so that the second removal still targets the intended
        ' page; page 2 stays, disabled.
        Me.RadPageView1.Pages.RemoveAt(4)
        Me.RadPageView1.Pages.RemoveAt(3)
        DefaultValues()
    End Sub
    Private Function GetDropBoxPath(ByRef iStr As String) As Boolean
        '---------------------------------To get drop box path
        Dim DbPath As String = Environ("AppData") & "\DropBox\host.db"
        ' The folder path is the second line of host.db, base64-decoded as ASCII. A file with
        ' fewer than two lines throws IndexOutOfRangeException instead of returning False.
        If System.IO.File.Exists(DbPath) = True Then
            Dim strpath = System.IO.File.ReadAllLines(DbPath)
            Dim iString = strpath(1)
            Dim iVar = Convert.FromBase64String(iString)
            Dim iOutPath = Encoding.ASCII.GetString(iVar)
            iStr = iOutPath
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Glpath is recomputed here with the same rule as on load, so the source path does not depend
    ''' on the load having run first.
    ''' </summary>
    Private Sub BackUp()
        Dim sFile As String
        Dim sBack As String
        If iUserClient = 1 Then
            Glpath = My.Application.Info.DirectoryPath
        Else
            Glpath = "\\" & Log_Server
        End If

        sFile = ""
        sFile = Glpath & "\ValrelixeData\Etds2012.mdb"
        ' Dir returns an empty string for a missing folder, so each backup folder is created only
        ' when it does not yet exist.
        If Dir(Glpath & "\ValrelixeData\BackUp", vbDirectory) = "" Then
            MkDir(Glpath & "\ValrelixeData\BackUp")
        End If
        If Dir(Glpath & "\ValrelixeData\BackUp1", vbDirectory) = "" Then
            MkDir(Glpath & "\ValrelixeData\BackUp1")
        End If
        Dim iStr As String
        ' Slashes and colons become dashes, for example 05/03/2024 14:07:09 becomes 05-03-2024
        ' 14-07-09.mdb. The exact text follows the current culture's date format.
        iStr = DateTime.Now.ToString
        iStr = Replace(iStr, "/", "-")
        iStr = Replace(iStr, ":", "-")
        sBack = iStr & ".mdb"
        ' An existing file at BckPath is deleted first because File.Copy without overwrite fails
        ' on an existing target. With an empty BckPath nothing is copied, yet the label and the
        ' completion message still appear.
        If System.IO.File.Exists(BckPath) Then
            System.IO.File.Delete(BckPath)
        End If
        If Len(BckPath) > 0 Then
            System.IO.File.Copy(sFile, BckPath)
        End If
        lblPath.Text = "Data backup stored at following location " & BckPath
        lblProcessing.Text = ""
        ' DoEvents repaints the labels before the optional sync copy and the message box run.
        Application.DoEvents()

        If ChkDrop.Checked = True Then
            BackupToDropbox()
        End If

        ShowMessage("Data Backup has been Completed", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
    End Sub
    Private Sub BackupToDropbox()
        If ChkDrop.Tag.ToString <> "NA" Then
            ' The copy keeps the backup's file name. A file of that name already in the sync
            ' folder is replaced.
            System.IO.File.Copy(BckPath, ChkDrop.Tag.ToString & "\" & System.IO.Path.GetFileName(BckPath), True)
        Else

        End If
    End Sub


    ''' <summary>
    ''' One handler serves the close buttons of all three panels. No is the default button, so
    ''' pressing Enter keeps the form open.
    ''' </summary>
    Private Sub tlsClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsClose.Click, ParBackClose.Click, ParResClose.Click
        Dim Ans As DialogResult
        Ans = ShowMessage("Do you want to Close the Form?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Nothing)
        If Ans = DialogResult.Yes Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub
End Class
