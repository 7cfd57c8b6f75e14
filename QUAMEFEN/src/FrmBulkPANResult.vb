' Shows a table of bulk PAN verification results read from the CSV at CsvFilePath, in a borderless
' window with its own title bar, edge resizing, paging and CSV export. On Load, the UI is built,
' the CSV is parsed into allRows, and page 1 is shown. allRows is the single store that ShowPage,
' the pager buttons and Export all read from. On Shown, other visible forms except the first open
' form are made transparent and this form is centered. They become opaque again on FormClosed.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Text

Partial Public Class FrmBulkPANResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be set before the form loads, because LoadCsvResults reads it only once, from the Load
    ''' handler; an empty or missing path gives a warning and an empty grid.
    ''' </summary>
    Public CsvFilePath As String = String.Empty

    ''' <summary>
    ''' Used both as the form's back colour and as the pager and Export button colour; with the
    ''' form's 2 px padding it shows as a thin border around the white content panel.
    ''' </summary>
    Private ReadOnly BorderPurple As Color = Color.FromArgb(91, 63, 217)
    Private ReadOnly TitleGray As Color = Color.FromArgb(77, 77, 82)
    Private ReadOnly HeaderGray As Color = Color.FromArgb(230, 230, 230)
    Private ReadOnly GridLine As Color = Color.FromArgb(200, 200, 200)

    ' Data
    Private allRows As New List(Of String())
    ''' <summary>
    ''' Rows per grid page; with 250 rows, ShowPage computes 3 pages of 100, 100 and 50.
    ''' </summary>
    Private Const PageSize As Integer = 100
    ' Dialogs hidden while this form is open (restored on close)
    Private hiddenForms As New List(Of Form)
    ''' <summary>
    ''' Kept within 1..totalPages by ShowPage, so the pager lambdas can pass currentPage ± 1 without
    ''' checking bounds.
    ''' </summary>
    Private currentPage As Integer = 1
    Private totalPages As Integer = 1

    ' ── Window drag ───────────────────────────────────────────────────────────
    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
    ''' <summary>
    ''' Sent together with WM_NCLBUTTONDOWN from TitleBar_MouseDown so that a drag on the custom
    ''' title bar moves the window as if the system caption were dragged.
    ''' </summary>
    Private Const HTCAPTION As Integer = 2

    <System.Runtime.InteropServices.DllImport("user32.dll")>
    Private Shared Function ReleaseCapture() As Boolean
    End Function

    <System.Runtime.InteropServices.DllImport("user32.dll")>
    Private Shared Function SendMessage(ByVal hWnd As System.IntPtr,
                                        ByVal msg As Integer,
                                        ByVal wParam As Integer,
                                        ByVal lParam As Integer) As Integer
    End Function

    ''' <summary>
    ''' Lets the borderless window be resized from its edges: a point within 8 px of a border gets a
    ''' different hit-test result from the base handler's.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        ' Only rewrites the result when the base handler returned 1 for message &H84, so results
        ' it already assigned to other areas are left alone.
        If m.Msg = &H84 AndAlso m.Result.ToInt32() = 1 Then
            ' The low and high 16 bits of LParam are read as signed shorts so that negative screen
            ' coordinates on monitors left of or above the primary one keep their sign before
            ' conversion to client coordinates.
            Dim lParam As Integer = BitConverter.ToInt32(BitConverter.GetBytes(m.LParam.ToInt64()), 0)
            Dim clientPos As System.Drawing.Point =
                Me.PointToClient(New System.Drawing.Point(
                    BitConverter.ToInt16(BitConverter.GetBytes(lParam), 0),
                    BitConverter.ToInt16(BitConverter.GetBytes(lParam), 2)))
            Dim x As Integer = clientPos.X
            Dim y As Integer = clientPos.Y
            ' With the default 740 px width, x = 735 sets nRIGHT (735 >= 732), and x = 5 sets
            ' nLEFT; both can be true only on forms 16 px wide or less.
            Dim nLEFT As Boolean = x <= 8
            Dim nRIGHT As Boolean = x >= Me.ClientSize.Width - 8
            Dim nTOP As Boolean = y <= 8
            Dim nBOTTOM As Boolean = y >= Me.ClientSize.Height - 8

            ' Corners are tested before single edges, so a point near both the top and left
            ' borders gets the corner code rather than an edge code.
            If nTOP AndAlso nLEFT Then
                m.Result = CType(13, System.IntPtr)
            ElseIf nTOP AndAlso nRIGHT Then
                m.Result = CType(14, System.IntPtr)
            ElseIf nBOTTOM AndAlso nLEFT Then
                m.Result = CType(16, System.IntPtr)
            ElseIf nBOTTOM AndAlso nRIGHT Then
                m.Result = CType(17, System.IntPtr)
            ElseIf nLEFT Then
                m.Result = CType(10, System.IntPtr)
            ElseIf nRIGHT Then
                m.Result = CType(11, System.IntPtr)
            ElseIf nTOP Then
                m.Result = CType(12, System.IntPtr)
            ElseIf nBOTTOM Then
                m.Result = CType(15, System.IntPtr)
            End If
        End If
    End Sub

    ''' <summary>
    ''' BuildUi must run first, because it creates the grid columns that ShowPage fills; ShowPage(1)
    ''' runs even when loading failed and then shows "Page 1 of 1 (0 records)".
    ''' </summary>
    Private Sub FrmBulkPANResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BuildUi()
        LoadCsvResults()
        ShowPage(1)
    End Sub

    ''' <summary>
    ''' Runs on Shown rather than Load so the final size from BuildUi is in place before centering,
    ''' and so that only forms visible at that moment are hidden.
    ''' </summary>
    Private Sub FrmBulkPANResult_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        HideBackgroundDialogs()
        CenterOnMainWindow()
    End Sub

    ''' <summary>
    ''' Other forms are faded with Opacity = 0 instead of Hide, so they stay open and visible to
    ''' Windows and can be restored exactly by FormClosed.
    ''' </summary>
    Private Sub HideBackgroundDialogs()
        hiddenForms.Clear()
        Dim mainForm As Form = GetMainForm()
        ' OpenForms is copied to a list before the loop so that the collection is not enumerated
        ' directly while other forms are changed.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f IsNot Me AndAlso f IsNot mainForm AndAlso f.Visible Then
                f.Opacity = 0
                hiddenForms.Add(f)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Forms disposed while this one was open are skipped, because setting Opacity on them would
    ''' fail.
    ''' </summary>
    Private Sub FrmBulkPANResult_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        For Each f As Form In hiddenForms
            If Not f.IsDisposed Then
                f.Opacity = 1
            End If
        Next
        hiddenForms.Clear()
    End Sub

    ''' <summary>
    ''' Treats the first form in OpenForms as the main window; returns Nothing when this form is the
    ''' first or only open form.
    ''' </summary>
    Private Function GetMainForm() As Form
        If Application.OpenForms.Count > 0 AndAlso Application.OpenForms(0) IsNot Me Then
            Return Application.OpenForms(0)
        End If
        Return Nothing
    End Function

    Private Sub CenterOnMainWindow()
        Dim screenBounds As Rectangle
        Dim main As Form = GetMainForm()

        ' A minimized main window has no useful bounds, so centering falls back to this form's own
        ' screen.
        If main IsNot Nothing AndAlso Not main.WindowState = FormWindowState.Minimized Then
            If main.WindowState = FormWindowState.Maximized Then
                ' Use the maximized monitor's usable area (taskbar-safe)
                screenBounds = Screen.FromControl(main).WorkingArea
            Else
                screenBounds = main.Bounds
            End If
        Else
            screenBounds = Screen.FromControl(Me).WorkingArea
        End If

        ' The form shrinks to leave at least 20 px on each side: a 740 x 540 form over a 1000 x
        ' 700 main window keeps its size (960 and 660 are larger), and centering gives Left =
        ' bounds.Left + 130 and Top = bounds.Top + 80.
        Dim w As Integer = Math.Min(Me.Width, screenBounds.Width - 40)
        Dim h As Integer = Math.Min(Me.Height, screenBounds.Height - 40)
        Me.Size = New Size(w, h)

        Dim newLeft As Integer = screenBounds.Left + (screenBounds.Width - w) \ 2
        Dim newTop As Integer = screenBounds.Top + (screenBounds.Height - h) \ 2

        ' Keep everything inside the target monitor
        Dim workArea As Rectangle = Screen.FromRectangle(New Rectangle(newLeft, newTop, w, h)).WorkingArea
        ' The position is clamped to the working area of the monitor the centered position falls on, so no edge
        ' ends up off-screen or under the taskbar.
        newLeft = Math.Max(workArea.Left, Math.Min(newLeft, workArea.Right - w))
        newTop = Math.Max(workArea.Top, Math.Min(newTop, workArea.Bottom - h))
        Me.Location = New Point(newLeft, newTop)
    End Sub

    ''' <summary>
    ''' Builds all styling, layout and event wiring in code; the controls it uses are only
    ''' configured and added to containers here.
    ''' </summary>
    Private Sub BuildUi()
        Me.Text = "Bulk PAN Verification Result"
        ' With no system border, window moving comes from TitleBar_MouseDown and resizing comes
        ' from WndProc.
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.Manual
        Me.Size = New Size(740, 540)
        Me.MinimumSize = New Size(700, 350)
        Me.BackColor = BorderPurple
        Me.Padding = New Padding(2)
        ' KeyPreview sends key presses to the form first, so Escape closes it even while the grid
        ' has focus.
        Me.KeyPreview = True

        pnlContent.Dock = DockStyle.Fill
        pnlContent.BackColor = Color.White
        pnlContent.Padding = New Padding(6)

        ' Custom title bar
        pnlTitle.Dock = DockStyle.Top
        pnlTitle.Height = 32
        pnlTitle.BackColor = TitleGray

        lblTitle.Text = "Bulk PAN Verification Result"
        lblTitle.ForeColor = Color.White
        lblTitle.Font = New Font("Segoe UI", 9.5F, FontStyle.Regular)
        lblTitle.Dock = DockStyle.Fill
        lblTitle.TextAlign = ContentAlignment.MiddleLeft
        lblTitle.Padding = New Padding(6, 0, 0, 0)

        lblX.Text = "✕"
        lblX.ForeColor = Color.White
        lblX.Font = New Font("Segoe UI", 11.0F, FontStyle.Bold)
        lblX.Dock = DockStyle.Right
        lblX.Width = 40
        lblX.TextAlign = ContentAlignment.MiddleCenter
        lblX.Cursor = Cursors.Hand

        pnlTitle.Controls.Add(lblTitle)
        pnlTitle.Controls.Add(lblX)
        ' Handlers are added here with AddHandler, so calling BuildUi a second time would attach
        ' them again and, for example, make the pager skip two pages per click.
        AddHandler lblX.Click, Sub(s As Object, ev As EventArgs) Me.Close()
        AddHandler lblX.MouseEnter, Sub(s As Object, ev As EventArgs) lblX.BackColor = Color.FromArgb(200, 50, 50)
        AddHandler lblX.MouseLeave, Sub(s As Object, ev As EventArgs) lblX.BackColor = Color.Transparent
        AddHandler lblTitle.MouseDown, AddressOf TitleBar_MouseDown
        AddHandler pnlTitle.MouseDown, AddressOf TitleBar_MouseDown

        ' Custom footer (right aligned)
        pnlFooter.Dock = DockStyle.Bottom
        pnlFooter.Height = 46
        pnlFooter.BackColor = Color.White
        pnlFooter.Padding = New Padding(0, 6, 0, 0)

        StyleButton(btnExport, "Export", True)
        StyleButton(btnClose, "Close", False)

        btnClose.Dock = DockStyle.Right
        btnExport.Dock = DockStyle.Right
        ' The 8 px gap panel sits between the two right-docked buttons; the order of the Add calls
        ' that follow decides their left-to-right placement.
        Dim gap As New Panel With {.Dock = DockStyle.Right, .Width = 8}
        pnlFooter.Controls.Add(btnClose)
        pnlFooter.Controls.Add(gap)
        pnlFooter.Controls.Add(btnExport)

        ' Pagination control (bottom-left)
        Dim navFlow As New FlowLayoutPanel With {.Dock = DockStyle.Left, .AutoSize = True, .FlowDirection = FlowDirection.LeftToRight, .WrapContents = False, .BackColor = Color.White}
        btnPrev.Text = "<"
        btnNext.Text = ">"
        For Each b As Button In New Button() {btnPrev, btnNext}
            b.Size = New Size(34, 30)
            b.FlatStyle = FlatStyle.Flat
            b.FlatAppearance.BorderColor = BorderPurple
            b.BackColor = Color.White
            b.ForeColor = BorderPurple
            b.Font = New Font("Segoe UI", 9.0F, FontStyle.Bold)
            b.Cursor = Cursors.Hand
        Next
        lblPage.AutoSize = False
        lblPage.Size = New Size(170, 30)
        lblPage.TextAlign = ContentAlignment.MiddleCenter
        lblPage.Font = New Font("Segoe UI", 9.0F)
        navFlow.Controls.Add(btnPrev)
        navFlow.Controls.Add(lblPage)
        navFlow.Controls.Add(btnNext)
        pnlFooter.Controls.Add(navFlow)
        ' No bounds check is needed here because ShowPage clamps the requested page; the buttons
        ' are also disabled at either end.
        AddHandler btnPrev.Click, Sub(s As Object, ev As EventArgs) ShowPage(currentPage - 1)
        AddHandler btnNext.Click, Sub(s As Object, ev As EventArgs) ShowPage(currentPage + 1)

        AddHandler btnExport.Click, AddressOf BtnExport_Click
        AddHandler btnClose.Click, Sub(s As Object, ev As EventArgs) Me.Close()

        ' DataGridView
        dgvResults.Dock = DockStyle.Fill
        dgvResults.ReadOnly = True
        dgvResults.AllowUserToAddRows = False
        dgvResults.AllowUserToDeleteRows = False
        dgvResults.AllowUserToResizeRows = False
        dgvResults.MultiSelect = False
        dgvResults.RowHeadersVisible = False
        dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvResults.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgvResults.ScrollBars = ScrollBars.Both
        dgvResults.BackgroundColor = Color.White
        dgvResults.BorderStyle = BorderStyle.FixedSingle
        dgvResults.CellBorderStyle = DataGridViewCellBorderStyle.Single
        dgvResults.GridColor = GridLine
        dgvResults.EnableHeadersVisualStyles = False
        dgvResults.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        dgvResults.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgvResults.ColumnHeadersHeight = 34
        dgvResults.RowTemplate.Height = 28
        dgvResults.DefaultCellStyle.Font = New Font("Segoe UI", 9.0F)
        dgvResults.DefaultCellStyle.Padding = New Padding(4, 0, 4, 0)
        dgvResults.DefaultCellStyle.SelectionBackColor = Color.FromArgb(0, 120, 215)
        dgvResults.DefaultCellStyle.SelectionForeColor = Color.White
        dgvResults.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(248, 248, 252)

        With dgvResults.ColumnHeadersDefaultCellStyle
            .BackColor = HeaderGray
            .ForeColor = Color.Black
            .Font = New Font("Segoe UI", 9.0F, FontStyle.Bold)
            .Alignment = DataGridViewContentAlignment.MiddleCenter
            .SelectionBackColor = HeaderGray
            .SelectionForeColor = Color.Black
            .WrapMode = DataGridViewTriState.True
        End With

        ' The column order here must match the order of the four values LoadCsvResults stores per
        ' row, because ShowPage adds each stored array as a row by position.
        dgvResults.Columns.Clear()
        dgvResults.Columns.Add("PAN", "PAN")
        dgvResults.Columns.Add("FullName", "FULL NAME AS PAN")
        dgvResults.Columns.Add("Status", "STATUS")
        dgvResults.Columns.Add("AadhaarLinkingDate", "Date of Aadhaar - PAN linking")
        dgvResults.Columns("PAN").FillWeight = 18
        dgvResults.Columns("FullName").FillWeight = 36
        dgvResults.Columns("Status").FillWeight = 24
        dgvResults.Columns("AadhaarLinkingDate").FillWeight = 22
        ' Sorting is disabled because the grid only holds the current page; sorting it would
        ' reorder 100 rows while the other pages stayed unsorted.
        For Each col As DataGridViewColumn In dgvResults.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            col.MinimumWidth = 90
        Next

        ' The fill controls are added before the edge-docked ones so that the footer and title bar
        ' claim their strips first and the grid and content panel fill what is left.
        pnlContent.Controls.Add(dgvResults)
        pnlContent.Controls.Add(pnlFooter)
        Me.Controls.Add(pnlContent)
        Me.Controls.Add(pnlTitle)
    End Sub

    Private Sub StyleButton(btn As Button, caption As String, primary As Boolean)
        btn.Text = caption
        btn.Width = 110
        btn.FlatStyle = FlatStyle.Flat
        btn.Font = New Font("Segoe UI", 9.5F, FontStyle.Bold)
        btn.Cursor = Cursors.Hand
        If primary Then
            btn.BackColor = BorderPurple
            btn.ForeColor = Color.White
            btn.FlatAppearance.BorderSize = 0
        Else
            btn.BackColor = Color.White
            btn.ForeColor = Color.Black
            btn.FlatAppearance.BorderColor = Color.FromArgb(60, 60, 60)
            btn.FlatAppearance.BorderSize = 1
        End If
    End Sub

    ''' <summary>
    ''' Releasing mouse capture and then sending a non-client left-button-down with the caption hit
    ''' code hands the drag over to Windows' normal window-move loop.
    ''' </summary>
    Private Sub TitleBar_MouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            ReleaseCapture()
            SendMessage(Me.Handle, WM_NCLBUTTONDOWN, HTCAPTION, 0)
        End If
    End Sub

    Private Sub FrmBulkPANResult_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    ''' <summary>
    ''' Always starts from an empty allRows, so an early return or an exception leaves only the rows
    ''' read so far and never stale data from an earlier load.
    ''' </summary>
    Private Sub LoadCsvResults()
        allRows.Clear()

        Try
            If String.IsNullOrWhiteSpace(CsvFilePath) OrElse Not System.IO.File.Exists(CsvFilePath) Then
                MessageBox.Show("The PAN verification result CSV was not found.", "Bulk PAN Verification", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' The True argument lets the parser detect the encoding from a byte-order mark, with
            ' UTF-8 used when none is found.
            Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(CsvFilePath, System.Text.Encoding.UTF8, True)
                parser.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
                parser.SetDelimiters(",")
                parser.HasFieldsEnclosedInQuotes = True
                ' Whitespace inside fields is kept by the parser; GetField trims each value it
                ' selects instead.
                parser.TrimWhiteSpace = False

                If parser.EndOfData Then Return

                Dim rawHeaders As String() = parser.ReadFields()
                If rawHeaders Is Nothing Then Return

                ' Columns are found by header name rather than position, so extra columns or a
                ' different column order in the file are accepted, but all four names must be
                ' present.
                Dim panIndex As Integer = FindHeader(rawHeaders, "PAN")
                Dim fullNameIndex As Integer = FindHeader(rawHeaders, "FULL NAME AS PAN")
                Dim statusIndex As Integer = FindHeader(rawHeaders, "STATUS")
                Dim aadhaarLinkingIndex As Integer = FindHeader(rawHeaders, "Date of Aadhaar - PAN linking")
                If panIndex = -1 OrElse fullNameIndex = -1 OrElse statusIndex = -1 OrElse aadhaarLinkingIndex = -1 Then
                    MessageBox.Show("The CSV headers do not match the expected PAN verification format.", "Bulk PAN Verification", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If

                While Not parser.EndOfData
                    Dim fields As String() = parser.ReadFields()
                    ' A Nothing result from ReadFields, which TextFieldParser gives for a blank
                    ' line, is skipped rather than stored as an empty row.
                    If fields Is Nothing Then Continue While

                    allRows.Add(New String() {
                        GetField(fields, panIndex),
                        GetField(fields, fullNameIndex),
                        GetField(fields, statusIndex),
                        GetField(fields, aadhaarLinkingIndex)})
                End While
            End Using
        Catch ex As Exception
            ' Parse errors, such as a malformed quoted field, are reported here; rows added before
            ' the failing line stay in allRows and are still shown.
            MessageBox.Show("Unable to load PAN verification results." & System.Environment.NewLine & ex.Message, "Bulk PAN Verification", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from allRows for one page. With 250 rows and page 3, startIdx = 200 and
    ''' endIdx = min(300, 250) - 1 = 249. With no rows, totalPages is still 1, endIdx is -1, and the
    ''' loop does not run.
    ''' </summary>
    Private Sub ShowPage(page As Integer)
        totalPages = Math.Max(1, CInt(Math.Ceiling(allRows.Count / CDbl(PageSize))))
        currentPage = Math.Min(Math.Max(1, page), totalPages)

        dgvResults.SuspendLayout()
        dgvResults.Rows.Clear()
        Dim startIdx As Integer = (currentPage - 1) * PageSize
        Dim endIdx As Integer = Math.Min(startIdx + PageSize, allRows.Count) - 1
        For i As Integer = startIdx To endIdx
            ' The stored String() is passed as Object() so that each element becomes one cell in
            ' column order.
            dgvResults.Rows.Add(CType(allRows(i), Object()))
        Next
        dgvResults.ResumeLayout()

        lblPage.Text = $"Page {currentPage} of {totalPages}  ({allRows.Count} records)"
        btnPrev.Enabled = currentPage > 1
        btnNext.Enabled = currentPage < totalPages
    End Sub

    ''' <summary>
    ''' Exports every loaded row, not only the current page, after a fixed header line in the same
    ''' column order as the grid.
    ''' </summary>
    Private Sub BtnExport_Click(sender As Object, e As EventArgs)
        If allRows.Count = 0 Then
            MessageBox.Show("There is no data to export.", "Bulk PAN Verification", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Using dlg As New SaveFileDialog
            dlg.Title = "Export PAN Verification Result"
            dlg.Filter = "CSV files (*.csv)|*.csv"
            ' The default file name carries a seconds-resolution timestamp, so repeated exports do
            ' not suggest the same name.
            dlg.FileName = "PAN_Verification_Result_" & DateTime.Now.ToString("yyyyMMdd_HHmmss") & ".csv"
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return

            Try
                Dim sb As New StringBuilder
                sb.AppendLine("PAN,FULL NAME AS PAN,STATUS,Date of Aadhaar - PAN linking")
                For Each row As String() In allRows
                    sb.AppendLine(String.Join(",", row.Select(AddressOf CsvEscape)))
                Next
                ' UTF8Encoding(True) writes a byte-order mark, which FindHeader strips from the
                ' first header when the file is read back.
                IO.File.WriteAllText(dlg.FileName, sb.ToString(), New System.Text.UTF8Encoding(True))
                MessageBox.Show("Results exported successfully.", "Bulk PAN Verification", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("Unable to export results." & System.Environment.NewLine & ex.Message, "Bulk PAN Verification", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Quotes every value and doubles inner quotes, so commas and quotes survive a round trip: ab"c
    ''' becomes "ab""c". Nothing becomes an empty, unquoted field.
    ''' </summary>
    Private Function CsvEscape(value As String) As String
        If value Is Nothing Then Return String.Empty
        Return """" & value.Replace("""", """""") & """"
    End Function

    ''' <summary>
    ''' Returns the index of the first header matching ignoring case, after trimming spaces and a
    ''' leading byte-order-mark character, or -1 when none matches, so duplicate headers resolve to
    ''' the first one.
    ''' </summary>
    Private Function FindHeader(headers As String(), expectedHeader As String) As Integer
        For i As Integer = 0 To headers.Length - 1
            Dim normalized As String = headers(i).Trim().Trim(ChrW(&HFEFF))
            If String.Equals(normalized, expectedHeader, StringComparison.OrdinalIgnoreCase) Then
                Return i
            End If
        Next

        Return -1
    End Function

    ''' <summary>
    ''' A row shorter than the header yields an empty string for missing columns instead of an index
    ''' error; index -1 also returns empty, though LoadCsvResults already stops on any missing
    ''' header.
    ''' </summary>
    Private Function GetField(fields As String(), index As Integer) As String
        If index >= 0 AndAlso index < fields.Length Then
            Return fields(index).Trim()
        End If

        Return String.Empty
    End Function
End Class
