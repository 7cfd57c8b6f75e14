' Shows signed PDF reports for a list of employees in a tree beside an embedded WebBrowser, and
' copies a whole report folder to a folder the user picks. The caller sets sReport12BA_16 before
' the form loads. Load uses it to name the tree root and to choose the source of the child names.
' AfterSelect and the save button use it to choose the DgSign, DgSign12BA or DgSign16ExmpDed
' folder under the application directory. Option Compare Text makes every report-name comparison
' here case-insensitive.
Option Compare Text

Imports System.IO

Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports DataAccessLayer


Public Class frmPrimtAllDG

    ''' <summary>
    ''' Stays False until Load has set up the browser, so a TVEmp.AfterSelect raised during form
    ''' setup does not try to load a file.
    ''' </summary>
    Dim load1 As Boolean = False
    ''' <summary>
    ''' True only between MouseDown and MouseUp on the splitter button, so MouseMove drags the
    ''' splitter only while the button is held.
    ''' </summary>
    Dim flag As Boolean
    Public empid() As String
    Public fyr As Integer
    Public flg As String
    ''' <summary>
    ''' Replaced by a fresh instance on every tree selection, so handlers must read this field at
    ''' call time rather than keep a reference.
    ''' </summary>
    Dim brow As WebBrowser = New WebBrowser
    Dim node As TreeNode
    ''' <summary>
    ''' hi and wi are pixel allowances taken from the form height and width in Resize, and top1
    ''' keeps the tree and browser below the command bar.
    ''' </summary>
    Dim hi As Integer
    Dim wi As Integer
    Dim top1 As Integer
    Dim i As Integer
    Dim inc As Integer
    Dim PdfFile As String

    Dim sEmpPan As String = ""
    Dim sEmpName As String = ""
    ''' <summary>
    ''' Report name chosen by the caller. It becomes the root node text and selects the folder the
    ''' PDFs are read from and saved from.
    ''' </summary>
    Public sReport12BA_16 As String = ""

    Private Sub frmPrimtAllDG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ChangeBackGroundImage(Me)

        flag = False
        hi = 40
        wi = 20
        top1 = RadCommandBar1.Height + 1

        brow.Name = "Browser"
        brow.Size = New System.Drawing.Size(70, 30)
        brow.Location = New System.Drawing.Point(300, 30)
        brow.TabIndex = 1
        Me.Controls.Add(brow)
        btnspliter.Width = 5
        ' Runs the layout once by hand so the new browser and the tree are sized before the first
        ' selection.
        Call frmPrimtAllDG_Resize(sender, e)
        Me.HorizontalScroll.Visible = False
        Me.VerticalScroll.Visible = False
        load1 = True
        node = TVEmp.Nodes.Add(sReport12BA_16)

        Clslogger.LogInfo("frmPrimtAllDG" & inc)
        ' For these two reports the children come from EMPList. Every other report builds
        ' "name_PAN" labels from sDGempi, so node text must match the PDF file names on disk.
        If node.Text = "Report 16A" Or node.Text = "Report 27D" Then
            For Each sEmployee As String In EMPList
                node.Nodes.Add(RemoveSpecialCharactersFile(sEmployee.ToString))
            Next
        Else
            For i = 0 To sDGempi.Length - 1
                sEmpName = ""
                sEmpName = GetDGEmployeeName(sDGempi(i))
                sEmpPan = ""
                sEmpPan = GetDGEmployeePan(sDGempi(i), sBranchidWorksheet)
                node.Nodes.Add(RemoveSpecialCharactersFile(sEmpName) & "_" & sEmpPan)
            Next

        End If

        Clslogger.LogInfo("frmPrimtAllDG - File " & inc)
        ' Selecting the root raises AfterSelect, because load1 is already True. The code then
        ' moves the selection to the first employee, which needs at least one child node.
        TVEmp.SelectedNode = node
        If TVEmp.SelectedNode.Text = sReport12BA_16 Then
            TVEmp.SelectedNode = node.Nodes.Item(0)
        Else
            TVEmp.SelectedNode = node.Nodes.Item(0)

        End If

        ' SSelectAll is set just before the check, so the button is labelled "Save All" on each
        ' load.
        SSelectAll = "For All Employees"
        If SSelectAll = "For All Employees" Then

            ToolStripButton3.Text = "Save All"

        ElseIf SSelectAll = "For Selected Employees" Then
            ToolStripButton3.Text = "Save As"
        End If
        Me.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub frmPrimtAllDG_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        btnspliter.Top = 0
        ' The splitter fills the form height minus the hi allowance. The tree also subtracts top1.
        ' With Height 600 and top1 31, the tree is 600-40+3-31 = 532 pixels tall.
        btnspliter.Height = Me.Height - hi + 3
        With TVEmp
            .Left = 1
            .Top = top1
            .Height = Me.Height - hi + 3 - top1
        End With
        With brow
            .Left = btnspliter.Left + 500

            .Top = top1
            .Height = Me.Height - hi - top1 + 3

        End With
        btnspliter.Left = btnspliter.Left
        TVEmp.Width = btnspliter.Left
        brow.Left = btnspliter.Left + 2
        ' With form width 1000, splitter Left 200 and splitter width 5, the browser is
        ' 1000-200+5-20 = 785 pixels wide.
        brow.Width = Me.Width - btnspliter.Left + btnspliter.Width - wi
        Me.HorizontalScroll.Visible = False
        Me.VerticalScroll.Visible = False
    End Sub

    Private Sub btnspliter_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnspliter.MouseMove
        ' Create Flag to determine if mouse is in down mode
        If flag = True Then
            ' e.X is relative to the splitter, so adding it moves the splitter by the cursor's
            ' offset inside it. The tree and browser widths then follow the new position.
            btnspliter.Left = btnspliter.Left + e.X
            TVEmp.Width = btnspliter.Left
            brow.Left = btnspliter.Left + 2
            brow.Width = Me.Width - btnspliter.Left + btnspliter.Width - wi

        End If
    End Sub

    Private Sub btnspliter_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnspliter.MouseDown
        flag = True
    End Sub

    Private Sub btnspliter_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnspliter.MouseUp
        flag = False
    End Sub

    Private Sub TVEmp_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVEmp.AfterSelect

        If load1 = True Then
            ' The browser is disposed and rebuilt on each selection, and the new instance is first
            ' pointed at an empty path. The previous document is therefore unloaded before the
            ' next PDF opens.
            brow.Dispose()
            brow.Visible = False
            Dim sPath As String = ""
            brow = New WebBrowser
            brow.Name = "Browser"
            brow.Size = New System.Drawing.Size(70, 30)
            brow.Location = New System.Drawing.Point(300, 30)
            brow.TabIndex = 1
            Me.Controls.Add(brow)
            brow.Visible = True

            Clslogger.LogInfo("Start Loading in Webbrowser 1 ---------->  " & Now())
            brow.Navigate(sPath)

            If SSelectAll = "For All Employees" Then

                If sReport12BA_16 = "Report 16" Or sReport12BA_16 = "Report 16A" Or sReport12BA_16 = "Report 27D" Then
                    ' If the root is selected, the selection jumps to the first child. That raises
                    ' AfterSelect again, and the nested call loads the child, so this outer call
                    ' goes on with the child as the selected node.
                    If TVEmp.SelectedNode.Text = "Report 16" Or TVEmp.SelectedNode.Text = "Report 16A" Or TVEmp.SelectedNode.Text = "Report 27D" Then
                        TVEmp.SelectedNode = node.Nodes.Item(0)
                    End If
                    If TVEmp.SelectedNode.Index = 0 Then
                        ' The file name is the node text plus .pdf, in the folder tied to the
                        ' report type. Both index branches build the same path.
                        sPath = My.Application.Info.DirectoryPath & "\DgSign\" & TVEmp.SelectedNode.Text & ".pdf"
                    Else
                        sPath = My.Application.Info.DirectoryPath & "\DgSign\" & TVEmp.SelectedNode.Text & ".pdf"
                    End If

                ElseIf sReport12BA_16 = "Report 16ExemptDeduction" Then
                    If TVEmp.SelectedNode.Text = "Report 16ExemptDeduction" Then
                        TVEmp.SelectedNode = node.Nodes.Item(0)
                    End If
                    If TVEmp.SelectedNode.Index = 0 Then
                        sPath = My.Application.Info.DirectoryPath & "\DgSign16ExmpDed\" & TVEmp.SelectedNode.Text & ".pdf"

                    Else

                        sPath = My.Application.Info.DirectoryPath & "\DgSign16ExmpDed\" & TVEmp.SelectedNode.Text & ".pdf"


                    End If

                Else

                    ' Any report name not matched above uses the DgSign12BA folder.
                    If TVEmp.SelectedNode.Text = "Report 12BA" Then
                        TVEmp.SelectedNode = node.Nodes.Item(0)
                    End If
                    If TVEmp.SelectedNode.Index = 0 Then
                        sPath = My.Application.Info.DirectoryPath & "\DgSign12BA\" & TVEmp.SelectedNode.Text & ".pdf"

                    Else

                        sPath = My.Application.Info.DirectoryPath & "\DgSign12BA\" & TVEmp.SelectedNode.Text & ".pdf"


                    End If

                End If

                brow.Navigate(sPath)

            End If

            Clslogger.LogInfo("Start Loading in Webbrowser 2 ---------->  " & Now())
        End If
        ' The browser was rebuilt at its default size, so the layout is reapplied to place it
        ' beside the tree.
        frmPrimtAllDG_Resize(sender, e)

    End Sub

    Private Sub TSClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSClose.Click
        ' The browser is cleared before the form closes.
        brow.Navigate("")
        Me.Close()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click

        ' The copy runs only in "For All Employees" mode. The source folder matches the one
        ' AfterSelect reads for the same report.
        If SSelectAll = "For All Employees" Then
            Dim sspath As String = ""
            If sReport12BA_16 = "Report 12BA" Then
                sspath = My.Application.Info.DirectoryPath & "\DgSign12BA"
            ElseIf sReport12BA_16 = "Report 16ExemptDeduction" Then
                sspath = My.Application.Info.DirectoryPath & "\DgSign16ExmpDed"
            Else
                sspath = My.Application.Info.DirectoryPath & "\DgSign"
            End If

            Dim copyfile As String
            Dim fbd As New FolderBrowserDialog()
            fbd.Description = "Select the Folder"
            fbd.ShowNewFolderButton = False

            Dim fbdres As DialogResult = fbd.ShowDialog(Me)

            If (fbdres = Windows.Forms.DialogResult.OK) Then


                ' Adds one to the year and joins it to its last two digits plus two. With
                ' gCurrentFinyear = 1234 this gives "1235" & "_" & (34+2), i.e. "1235_36".
                ' Concatenation binds looser than addition.
                Dim sQuarter As String = gCurrentFinyear + 1 & "_" & CInt(Mid(CStr(gCurrentFinyear), 3, 4)) + 2

                Dim Path_files As String = ""
                Path_files = fbd.SelectedPath
                ' The destination root is the chosen folder plus the organisation name. If the
                ' lookup returns an empty string, the report folders go straight under the chosen
                ' folder.
                copyfile = Path_files & "\" & GetOrgNameworksheet(sBranchidWorksheet)
                Try
                    ' If the source folder is missing, nothing is copied and no message appears.
                    If My.Computer.FileSystem.DirectoryExists(sspath) Then

                        Select Case sReport12BA_16
                            Case "Report 16ExemptDeduction"
                                ' An existing copy of this report's folder is deleted first, so
                                ' files from an earlier run do not remain. The parent chain is
                                ' then created level by level before the copy.
                                If System.IO.Directory.Exists(copyfile & "\Assyear_" & sQuarter & "\DgSign16ExmpDed") = True Then
                                    Directory.Delete(copyfile & "\Assyear_" & sQuarter & "\DgSign16ExmpDed", True)
                                End If
                                CreateDir(copyfile)

                                CreateDir(copyfile & "\Assyear_" & sQuarter)
                                CreateDir(copyfile & "\Assyear_" & sQuarter & "\DgSign16ExmpDed")

                                My.Computer.FileSystem.CopyDirectory(sspath, copyfile & "\Assyear_" & sQuarter & "\DgSign16ExmpDed", True)


                            Case "Report 12BA"
                                If System.IO.Directory.Exists(copyfile & "\Assyear_" & sQuarter & "\DgSign12BA") = True Then
                                    Directory.Delete(copyfile & "\Assyear_" & sQuarter & "\DgSign12BA", True)
                                End If
                                CreateDir(copyfile)

                                CreateDir(copyfile & "\Assyear_" & sQuarter)
                                CreateDir(copyfile & "\Assyear_" & sQuarter & "\DgSign12BA")

                                My.Computer.FileSystem.CopyDirectory(sspath, copyfile & "\Assyear_" & sQuarter & "\DgSign12BA", True)


                            Case "Report 16", "Report 16A", "Report 27D"
                                If System.IO.Directory.Exists(copyfile & "\Assyear_" & sQuarter & "\DgSign") = True Then
                                    Directory.Delete(copyfile & "\Assyear_" & sQuarter & "\DgSign", True)
                                End If
                                CreateDir(copyfile)

                                CreateDir(copyfile & "\Assyear_" & sQuarter)
                                CreateDir(copyfile & "\Assyear_" & sQuarter & "\DgSign")

                                My.Computer.FileSystem.CopyDirectory(sspath, copyfile & "\Assyear_" & sQuarter & "\DgSign", True)
                        End Select

                        ' Shown after the Select Case for every report type.
                        ShowMessage("Save Data ", MessageBoxButtons.OK, "", Windows.Forms.MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                Catch ex As Exception
                    ' Any failure in delete, create or copy ends the whole save with a single
                    ' error message. Some folders may already have been changed by then.
                    copyfile = ""
                    ShowMessage("Error in uploading data ", MessageBoxButtons.OK, "", Windows.Forms.MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                End Try
            End If
        End If

    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' Acts on whatever document the current browser instance holds, so it depends on a prior
        ' selection having loaded a PDF.
        brow.ShowPrintPreviewDialog()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        brow.ShowPageSetupDialog()
    End Sub

    Private Function GetOrgNameworksheet(ByVal orgBrabchid As String) As String
        GetOrgNameworksheet = ""
        Try

            ' Single quotes are doubled so the branch id stays inside the SQL string literal.
            Using dr As OleDbDataReader = ClsDLDataManager.getDataReader("select orgname from Organizationmaster where Orgid ='" & Replace(orgBrabchid, "'", "''") & "' ")

            While dr.Read

                ' If several rows match, the last one read wins. With no row, or on any error, the
                ' function returns an empty string.
                GetOrgNameworksheet = dr.Item(0).ToString
            End While
            End Using
        Catch ex As Exception
            GetOrgNameworksheet = ""
        End Try
    End Function

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim lStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' WS_EX_COMPOSITED makes Windows paint the form and its child controls double-buffered,
        ' which limits flicker while the splitter is dragged and the browser is rebuilt.
        lStyle = lStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, lStyle)
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub
    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Cancelling this event stops the command bar's customize context menu from ever opening.
        e.Cancel = True
    End Sub
End Class
