''' <summary>
''' Shows a fixed list of sixteen form codes in a grid and opens the matching PDF from the
''' BlankForms folder under the startup folder. The user opens a form by double-clicking a row or by
''' pressing the toolbar open button. The constructor turns on composited painting, suppresses the
''' command bar's customize menu and loads the theme. Load then fills the grid, which must happen
''' before either open path reads the current row. Both paths read the current row's "Headings" cell
''' and pass its text to OpenBlankForm, which leaves display to the program the shell associates
''' with PDF files.
''' </summary>
Public Class FrmBlankForms
    Private Sub fillgrid()
        ' Sixteen slots, indexes 0 to 15; each code's text is also used as the PDF file name by
        ' OpenBlankForm, so a new entry needs a file of the same name.
        Dim Formtypes As String() = New String(15) {}
        Formtypes(0) = "24Q"
        Formtypes(1) = "26Q"
        Formtypes(2) = "27Q"
        Formtypes(3) = "27EQ"
        Formtypes(4) = "16"
        Formtypes(5) = "16A"
        Formtypes(6) = "26AS"
        Formtypes(7) = "49A"
        Formtypes(8) = "49B"
        Formtypes(9) = "24G"
        Formtypes(10) = "27D"
        Formtypes(11) = "12BA"
        Formtypes(12) = "15G"
        Formtypes(13) = "15H"
        Formtypes(14) = "15I"
        Formtypes(15) = "15J"
        For i As Integer = 0 To Formtypes.Length - 1
            ' Column 0 gets the 1-based position as text ("1" for the first code, "16" for the
            ' last) and column 1 the code itself.
            Dgv.Rows.Add((i + 1).ToString(), Formtypes(i).ToString())
        Next i

        ' The number column is hidden and given zero width so only the code column shows; that
        ' column's width follows frmTabParent's main panel less 5 pixels, measured once when the
        ' grid is filled.
        Dgv.Columns(0).IsVisible = False
        Dgv.Columns(0).Width = 0
        Dgv.Columns(1).Width = frmTabParent.pnlMain.Width - 5
        Dgv.Columns(1).ReadOnly = True

        ' Preselecting the first row gives the toolbar open button a current row before the user
        ' clicks anything.
        Dgv.Rows(0).IsSelected = True
    End Sub
    Private Sub FrmBlankForms_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Resets the main form's caption to the product name and current organization name joined
        ' by a dash.
        FrmRegular.Text = sProdName & "-" & gCurrentOrgName
    End Sub
    Private Sub FrmBlankForms_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        fillgrid()
        RadCommandBar1.Focus()
        ToolStripDropDownButton2.Select()
    End Sub
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Me.Close()
    End Sub
    Private Sub OpenBlankForm(FormName As String)
        Dim FolderPathName As String = ""
        ' For the code 26AS the path becomes the startup folder followed by \BlankForms\26AS.pdf.
        FolderPathName = Application.StartupPath.ToString & "\BlankForms\" & FormName & ".pdf"
        Try
            ' Opening a file path this way relies on the shell's file association; any failure,
            ' including a missing file, ends in the same message about installing an application.
            System.Diagnostics.Process.Start(FolderPathName)
        Catch ex As Exception
            ShowMessage("Please install a valid application for these type of files.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    Private Sub ToolStripDropDownButton2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripDropDownButton2.Click
        Try
            ' Any exception raised while reading the row or cell in this handler is reported
            ' through getErrorMsg.
            If IsNothing(Dgv.CurrentRow) Then
                Dgv.Select()
            End If
            If Dgv.CurrentRow.Index < Dgv.RowCount Then
                If Option1() Then
                    OpenBlankForm(Dgv.Rows(Dgv.CurrentRow.Index).Cells("Headings").Value.ToString())
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
    Private Function Option1() As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Uses the same open logic as the toolbar button; it reads the grid's current row rather than
    ''' the clicked cell carried in e.
    ''' </summary>
    Private Sub Dgv_CellDoubleClick(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles Dgv.CellDoubleClick
        Try
            If Dgv.CurrentRow.Index < Dgv.RowCount Then
                If Option1() Then
                    OpenBlankForm(Dgv.Rows(Dgv.CurrentRow.Index).Cells("Headings").Value.ToString())
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim style As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' Adding WS_EX_COMPOSITED to the extended window style makes Windows paint the form and
        ' its children double-buffered, which reduces flicker when the grid redraws.
        style = style Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, style)
        ' The command bar's customize menu is cancelled every time it starts to open.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening

        ' The theme package is loaded from the startup folder and made the application theme
        ' before the form is shown, so its controls take that theme.
        Telerik.WinControls.ThemeResolutionService.LoadPackageFile(Application.StartupPath & "\ValrelixETDS.tssp")
        Telerik.WinControls.ThemeResolutionService.ApplicationThemeName = "ValrelixETDS"
        DataAccessLayer.ModCommon.ChangeTheme("ValrelixETDS")

    End Sub
    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        'cancel the popup dropdown menu
        e.Cancel = True
    End Sub
    Private Sub Dgv_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles Dgv.ContextMenuOpening
        ' Only the row-header cell's context menu is cancelled; the other cells keep the grid's
        ' default menu.
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
End Class
