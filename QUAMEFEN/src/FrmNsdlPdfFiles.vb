' Matches a folder of per-PAN PDF files against an imported TDS/TCS text file and the
' DeducteeMaster table, then opens, prints or e-mails the matched PDFs. LoadTextFile imports the
' text file through ImportTdsExcel, LoadLabelValues reads the form, year and quarter from its FH
' row, and LoadDefaultGrid uses those values to build each PDF name and fill the grids. DGV holds
' the full list and DgvSrc holds search results. DgvNtAvbl and DgvNtAvbl2 hold the rows of each of
' those lists whose PAN has no DeducteeMaster record. The handlers switch which grid is visible,
' and print, mail and select-all act on the first visible grid in a fixed order; all four grids
' share one column layout that the other methods index by number. Option Compare Text makes the =
' and <> string comparisons in this file case-insensitive.
Option Compare Text

Imports DataAccessLayer
Imports Telerik.WinControls.UI

Public Class FrmNsdlPdfFiles
    ''' <summary>
    ''' Name and folder of the loaded text file, set by LoadTextFile and used on close to find the
    ''' matching .xls to delete.
    ''' </summary>
    Dim TextFileName As String = ""
    Dim TextFilePath As String = ""
    ''' <summary>
    ''' Shared query text, rebuilt by LoadDefaultGrid and LoadLabelValues before each
    ''' ImportTdsExcel.GetExcTable call.
    ''' </summary>
    Dim iStr As String = ""
    ''' <summary>
    ''' Number of rows the current print or mail run will process; the progress text and
    ''' sendMail_SendCompleted compare iPrint against it.
    ''' </summary>
    Dim TotChecked As Integer = 0
    ''' <summary>
    ''' Set from the FH row by LoadLabelValues; iQuarter and iFinYear form the PDF name suffix in
    ''' LoadDefaultGrid, so that method needs LoadLabelValues to have run first.
    ''' </summary>
    Dim iFormtype As String
    Dim iFinYear As String
    Dim iQuarter As String
    ''' <summary>
    ''' Counts for the most recent grid load: TotNo is rows added and TotInv is PANs GetPanName
    ''' could not find; they fill DgvInfo columns 3 and 4.
    ''' </summary>
    Dim TotNo As Integer = 0
    Dim TotInv As Integer = 0
    ''' <summary>
    ''' Counts from the last full, unfiltered load, kept so the reset button can put them back into
    ''' DgvInfo after a search replaced the totals.
    ''' </summary>
    Dim ActTotNo As Integer = 0
    Dim ActTotInv As Integer = 0
    Dim gClass As New GenricClass.State

    ''' <summary>
    ''' Progress counter shared by PrintFiles, MailFiles and sendMail_SendCompleted; each print or
    ''' mail run resets it to zero.
    ''' </summary>
    Dim iPrint As Integer = 0

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim windowStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        windowStyle = windowStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, windowStyle)
    End Sub

    Private Sub FrmNsdlPdfFiles_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, whether from Escape or the close button, so the import connection
        ' and file are released; the .xls path is the text file's path with .txt replaced, e.g.
        ' q2.txt gives q2.xls in the same folder.
        ImportTdsExcel.CloseExcConn(True)
        ImportTdsExcel.DeleteExcFile()
        ' Len returns a number, which VB treats as True when non-zero, so this runs only after a
        ' text file name has been stored.
        If Len(TextFileName.Trim) Then
            If System.IO.File.Exists(TextFilePath & "\" & Replace(TextFileName, ".txt", ".xls")) Then
                System.IO.File.Delete(TextFilePath & "\" & Replace(TextFileName, ".txt", ".xls"))
            End If
        End If
    End Sub

    Private Sub FrmNsdlPdfFiles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub FrmNsdlPdfFiles_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GlobalRevisedFunction.ChangeBackGroundImage(Me)

        ' All four result grids get identical colors and bold headers so switching between them
        ' looks uniform.
        Call SetDgvColors(DGV)
        Call SetDgvColors(DgvNtAvbl)
        Call SetDgvColors(DgvSrc)
        Call SetDgvColors(DgvNtAvbl2)
        Call MakeDgvHdrBold(DGV)
        Call MakeDgvHdrBold(DgvNtAvbl)
        Call MakeDgvHdrBold(DgvNtAvbl2)
        Call MakeDgvHdrBold(DgvSrc)

        Call BlankForm()
        Call SetTextBoxes()
    End Sub

    ''' <summary>
    ''' Applies one shared header style: centered, bold 6.75pt Verdana on a fixed RGB background,
    ''' with wrapping so long headers can span lines.
    ''' </summary>
    Private Sub MakeDgvHdrBold(ByRef iDgv As DataGridView)
        Dim HdrStyle As New DataGridViewCellStyle
        HdrStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        HdrStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(235, Byte), Integer))
        HdrStyle.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        HdrStyle.ForeColor = System.Drawing.SystemColors.WindowText
        HdrStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        HdrStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        HdrStyle.WrapMode = DataGridViewTriState.[True]
        iDgv.ColumnHeadersDefaultCellStyle = HdrStyle
    End Sub

    ''' <summary>
    ''' Returns the form to its empty state: releases the imported sheet, forgets the text file,
    ''' clears DGV and the info row, resets the search boxes to placeholders and shows DGV again.
    ''' DgvSrc and the two not-available grids are hidden but keep their rows; the next
    ''' LoadDefaultGrid clears them.
    ''' </summary>
    Private Sub BlankForm()
        ImportTdsExcel.CloseExcConn(True)
        ImportTdsExcel.DeleteExcFile()
        TextFileName = ""
        TextFilePath = ""
        DGV.Rows.Clear()

        txtPan.Text = ""
        txtNameNsdl.Text = ""
        txtNameDb.Text = ""
        txtRefNo.Text = ""
        txtDedCode.Text = ""
        Call SetTextBoxes()

        If DgvNtAvbl.Visible = True Or DgvSrc.Visible = True Or DgvNtAvbl2.Visible = True Then
            DgvNtAvbl.Visible = False
            DgvNtAvbl2.Visible = False
            DgvSrc.Visible = False
            DGV.Visible = True
        End If

        DgvInfo.Rows.Clear()
        ' The saved totals are zeroed too, so the reset button cannot restore counts from a
        ' previous file.
        ActTotNo = 0
        ActTotInv = 0
    End Sub

    Private Sub BtnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBrowse.Click
        Call BrwsFolder()
    End Sub

    ''' <summary>
    ''' Lets the user pick the PDF folder; cancelling keeps the current data, while OK clears
    ''' everything because the listed file names are joined to the folder path when opened, printed
    ''' or mailed.
    ''' </summary>
    Private Sub BrwsFolder()
        Dim folderDlg As New FolderBrowserDialog
        folderDlg.SelectedPath = My.Computer.FileSystem.SpecialDirectories.Desktop
        folderDlg.Description = "Select The Folder."
        folderDlg.ShowNewFolderButton = False
        If (folderDlg.ShowDialog(Me) <> DialogResult.OK) Then
            Me.Enabled = True
            Exit Sub
        End If
        Call BlankForm()
        txtFolder.Text = folderDlg.SelectedPath
        Exit Sub
    End Sub

    ''' <summary>
    ''' Looks up one PAN for the current organisation in DeducteeMaster and returns the full name
    ''' with its parts joined by single spaces, or the text "Not Available" when no row exists.
    ''' Through ByRef it also returns the deductee code, e-mail and a multi-line address; a miss
    ''' blanks those three and adds one to TotInv, so every miss counts toward the form's invalid
    ''' total.
    ''' </summary>
    Private Function GetPanName(ByVal PanNo As String, ByRef DedCode As String, ByRef iAdd As String, ByRef eMail As String) As String
        Dim sTable As New DataTable
        sTable = ClsDLDataManager.ReturnDT("Select (iif(FirstName is null,'',FirstName) + ' ' + iif(MiddleName is null,'',MiddleName) + ' ' + iif(LastName is null,'',LastName)) As iName, PAN As iPan, DeducteeCode, FlatNo, Premises, Road, Area, city, PinCode, EmailId From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID.Trim, "'", "''") & "' AND PAN = '" & Replace(PanNo, "'", "''") & "'")

        If sTable.Rows.Count > 0 Then
            ' Only the first matching row is used if the PAN appears more than once for the
            ' organisation.
            GetPanName = Trim(sTable.Rows(0).Item(0).ToString)
            ' Address is FlatNo, Premises, Road, Area and City on separate lines; a null part
            ' still adds its line break, so lines keep their positions, e.g. FlatNo 12, Premises
            ' null and Road MG Road give "12", a blank line, then "MG Road".
            iAdd = IIf(IsDBNull(sTable.Rows(0).Item(3)), "", sTable.Rows(0).Item(3).ToString)
            iAdd = iAdd & IIf(IsDBNull(sTable.Rows(0).Item(4)), vbCrLf, vbCrLf & sTable.Rows(0).Item(4).ToString)
            iAdd = iAdd & IIf(IsDBNull(sTable.Rows(0).Item(5)), vbCrLf, vbCrLf & sTable.Rows(0).Item(5).ToString)
            iAdd = iAdd & IIf(IsDBNull(sTable.Rows(0).Item(6)), vbCrLf, vbCrLf & sTable.Rows(0).Item(6).ToString)
            ' PinCode follows the city as " - pin" only when present and not "0", e.g. city Pune
            ' with pin 411001 gives "Pune - 411001" while pin 0 gives just "Pune"; a null city
            ' drops the pin as well.
            iAdd = iAdd & IIf(IsDBNull(sTable.Rows(0).Item(7)), vbCrLf, vbCrLf & sTable.Rows(0).Item(7).ToString & IIf(IsDBNull(sTable.Rows(0).Item(8)), "", IIf(sTable.Rows(0).Item(8).ToString.Trim = "0", "", " - " & sTable.Rows(0).Item(8).ToString)))
            eMail = IIf(IsDBNull(sTable.Rows(0).Item(9)), "", sTable.Rows(0).Item(9).ToString)
            DedCode = sTable.Rows(0).Item(2).ToString
        Else
            GetPanName = "Not Available"
            DedCode = ""
            iAdd = ""
            eMail = ""
            TotInv += 1
        End If
        sTable = Nothing
    End Function

    ''' <summary>
    ''' True only for ten characters: five letters, four digits, then one letter; LoadDefaultGrid
    ''' skips any row whose PAN fails this, so no PDF is looked for.
    ''' </summary>
    Private Function CheckValidPAN(ByVal PanNo As String) As Boolean
        CheckValidPAN = System.Text.RegularExpressions.Regex.IsMatch(PanNo, "^[a-zA-Z]{5}[0-9]{4}[a-zA-Z]{1}$")
    End Function

    ''' <summary>
    ''' Opens the row's PDF, named in column 3, from the chosen folder with the shell's open verb,
    ''' which launches the file's associated program; any failure is reported through getErrorMsg
    ''' instead of propagating.
    ''' </summary>
    Private Sub OpenFile(ByVal iRow As Integer, ByRef iDgv As DataGridView)
        Try
            Dim proc As New System.Diagnostics.Process
            proc.StartInfo.Verb = "open"
            proc.StartInfo.FileName = txtFolder.Text.Trim & "\" & iDgv.Item(3, iRow).Value.ToString
            proc.Start()
        Catch ex As Exception
            Call getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a worker thread started by ChkAll, so it first re-invokes itself on the UI thread
    ''' and the whole loop runs there, because grid cells may only be changed by the thread that
    ''' owns them. Only the first visible grid in the order DGV, DgvSrc, DgvNtAvbl, DgvNtAvbl2 is
    ''' ticked.
    ''' </summary>
    Private Sub DgvSelectAll()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf DgvSelectAll))
            Exit Sub
        End If
        If DGV.Visible = True Then
            For i As Integer = 0 To DGV.RowCount - 1
                DGV.Item(0, i).Value = True
            Next
        ElseIf DgvSrc.Visible = True Then
            For i As Integer = 0 To DgvSrc.RowCount - 1
                DgvSrc.Item(0, i).Value = True
            Next
        ElseIf DgvNtAvbl.Visible = True Then
            For i As Integer = 0 To DgvNtAvbl.RowCount - 1
                DgvNtAvbl.Item(0, i).Value = True
            Next
        ElseIf DgvNtAvbl2.Visible = True Then
            For i As Integer = 0 To DgvNtAvbl2.RowCount - 1
                DgvNtAvbl2.Item(0, i).Value = True
            Next
        End If
    End Sub

    ''' <summary>
    ''' Mirror of DgvSelectAll that clears column 0 of the visible grid, with the same thread
    ''' hand-off and grid order.
    ''' </summary>
    Private Sub DgvDeSelectAll()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf DgvDeSelectAll))
            Exit Sub
        End If
        If DGV.Visible = True Then
            For i As Integer = 0 To DGV.RowCount - 1
                DGV.Item(0, i).Value = False
            Next
        ElseIf DgvSrc.Visible = True Then
            For i As Integer = 0 To DgvSrc.RowCount - 1
                DgvSrc.Item(0, i).Value = False
            Next
        ElseIf DgvNtAvbl.Visible = True Then
            For i As Integer = 0 To DgvNtAvbl.RowCount - 1
                DgvNtAvbl.Item(0, i).Value = False
            Next
        ElseIf DgvNtAvbl2.Visible = True Then
            For i As Integer = 0 To DgvNtAvbl2.RowCount - 1
                DgvNtAvbl2.Item(0, i).Value = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sends each ticked row's PDF to the printer one at a time through the shell's print verb,
    ''' showing an n/total count in DgvPrint while it runs.
    ''' </summary>
    Private Sub PrintFiles(ByVal iDgv As DataGridView)

        If ShowMessage("Do you want to print files for the selected records?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.No Then
            Exit Sub
        End If

        ' Commits any checkbox edit still in progress so a tick the user just made is seen when
        ' the Value cells are read below.
        DGV.EndEdit()
        DgvSrc.EndEdit()
        DgvNtAvbl.EndEdit()
        DgvNtAvbl2.EndEdit()

        TotChecked = 0

        ' Ticked rows are counted first so the progress bar and the n/total text have their total
        ' before any file is printed.
        For i As Integer = 0 To iDgv.RowCount - 1
            If iDgv.Item(0, i).Value = True Then TotChecked += 1
        Next

        If TotChecked = 0 Then
            ShowMessage("Please select some records for printing.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        Pg.Minimum = 0
        ' Maximum is one above the count so the per-file increments, which reach exactly
        ' TotChecked, never exceed it; e.g. three ticked rows give a range of 0 to 4.
        Pg.Maximum = TotChecked + 1
        Pg.Value = 0

        iPrint = 0

        If DgvPrint.RowCount = 0 Then
            DgvPrint.RowCount = 1
        End If
        DgvPrint.Columns(0).HeaderText = "Printing Status"
        ' DgvInfo is narrowed from 834 to 557 to make room for the DgvPrint status cell, and
        ' widened back when the run ends.
        DgvInfo.Width = 557
        DgvPrint.Visible = True
        ' DoEvents lets the form repaint between steps, since the whole run happens on the UI
        ' thread.
        Application.DoEvents()

        DgvPrint.Item(0, 0).Value = iPrint.ToString & "/" & TotChecked.ToString
        Application.DoEvents()

        With iDgv

            For i As Integer = 0 To .RowCount - 1

                If .Item(0, i).Value = True Then

                    Try
                        Dim proc As New System.Diagnostics.Process
                        proc.StartInfo.CreateNoWindow = False
                        proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden 'Hide
                        proc.StartInfo.Verb = "print"
                        proc.StartInfo.FileName = txtFolder.Text.Trim & "\" & .Item(3, i).Value.ToString
                        proc.Start()
                        ' Waits up to ten seconds for the printing program, then asks it to close
                        ' its window and kills it if it is still running, so a program that stays
                        ' open does not hold up the loop.
                        proc.WaitForExit(10000)
                        proc.CloseMainWindow()
                        If Not proc.HasExited Then proc.Kill()
                        proc.Close()
                    Catch ex As Exception

                    End Try


                    ' The counter advances even when starting the print failed, because the empty
                    ' Catch above swallows the error; the count shows rows attempted rather than
                    ' rows printed.
                    iPrint += 1
                    DgvPrint.Item(0, 0).Value = iPrint.ToString & "/" & TotChecked.ToString
                    Pg.Value += 1
                    Application.DoEvents()
                End If
            Next
        End With

        ' Jumping to Maximum and then to 0 finishes and clears the bar; every progress run in this
        ' form ends this way.
        Pg.Value = Pg.Maximum
        Pg.Value = 0
        DgvPrint.Item(0, 0).Value = ""
        DgvPrint.Visible = False
        DgvInfo.Width = 834
        Application.DoEvents()

        Exit Sub

    End Sub

    ''' <summary>
    ''' Picks the text file to import; choosing one clears all loaded data, but nothing is imported
    ''' until Button1 runs LoadTextFile.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        OpenFileDialog1.Filter = "*.Txt|*.txt"
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Call BlankForm()
            If Len(TextFileName.Trim) Then
                If System.IO.File.Exists(TextFilePath & "\" & Replace(TextFileName, ".txt", ".xls")) Then
                    System.IO.File.Delete(TextFilePath & "\" & Replace(TextFileName, ".txt", ".xls"))
                End If
            End If

            txtTextFile.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call LoadTextFile()
    End Sub

    ''' <summary>
    ''' Validates the folder and text file, clears the grid and search boxes, imports the text file
    ''' through ImportTdsExcel, reads the header values and fills DGV. The order matters because
    ''' LoadDefaultGrid builds file names from the year and quarter that LoadLabelValues sets.
    ''' </summary>
    Private Sub LoadTextFile()

        If Not System.IO.Directory.Exists(txtFolder.Text) Then
            ShowMessage("Please select a valid folder for PDF files.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        Dim iFile As IO.FileInfo = New System.IO.FileInfo(txtTextFile.Text)
        TextFileName = iFile.Name
        ' Name and folder are stored before the existence check, so the BlankForm call on an
        ' invalid path clears them again.
        TextFilePath = iFile.DirectoryName

        If Not IO.File.Exists(txtTextFile.Text) Then
            ShowMessage("Invalid File !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Call BlankForm()
            Exit Sub
        End If

        DGV.Rows.Clear()
        txtPan.Text = ""
        txtNameNsdl.Text = ""
        txtNameDb.Text = ""
        txtRefNo.Text = ""
        txtDedCode.Text = ""
        Call SetTextBoxes()


        If DgvNtAvbl.Visible = True Or DgvSrc.Visible = True Or DgvNtAvbl2.Visible = True Then
            DgvNtAvbl.Visible = False
            DgvNtAvbl2.Visible = False
            DgvSrc.Visible = False
            DGV.Visible = True
        End If


        Pg.Minimum = 0
        ' The import gets a fixed 0 to 260 range, already at 10 before it starts, and receives the
        ' bar as an argument.
        Pg.Maximum = 260
        Pg.Value = 0

        Pg.Value += 10
        Application.DoEvents()

        Call ImportTdsExcel.CloseExcConn(True)
        ImportTdsExcel.TextFile = True

        Call ImportTdsExcel.BrowseTdsFile(txtTextFile.Text, Pg)
        Pg.Value = Pg.Maximum
        Pg.Value = 0

        Call LoadLabelValues()

        Call LoadDefaultGrid(False)

    End Sub

    ''' <summary>
    ''' Fills a grid from the imported sheet: iFilter False lists every record into DGV, and True
    ''' applies the search boxes and fills DgvSrc. For each distinct valid PAN it looks in the
    ''' chosen folder for the PDF named with the PAN plus the year and quarter suffix. If found, it
    ''' adds a row with the sheet's name, address and reference next to the DeducteeMaster name,
    ''' address, code and e-mail, and PANs missing from DeducteeMaster are also copied into
    ''' DgvNtAvbl or DgvNtAvbl2.
    ''' </summary>
    Private Sub LoadDefaultGrid(Optional ByVal iFilter As Boolean = False)

        If Len(txtFolder.Text.Trim) = 0 Or Not System.IO.Directory.Exists(txtFolder.Text.Trim) Then
            txtFolder.Text = ""
            DGV.Rows.Clear()
            ShowMessage("Please select a folder first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            BtnBrowse.Select()
            Exit Sub
        End If

        Dim iDt As DataTable = Nothing
        Dim iDt2 As DataTable = Nothing
        Dim iPanFilter As String = ""
        Dim iPanList As String = ""
        Dim iFileStr As String = ""
        Dim PanHash As New Hashtable
        Dim iErr As Boolean

        ' Suffix of every PDF name, e.g. quarter Q2 and year text FY give "_Q2_FY.pdf", and a Form
        ' 16 file, whose quarter is empty, gives "_FY.pdf".
        iFileStr = IIf(Len(iQuarter.Trim) = 0, "", "_" & iQuarter.Trim) & "_" & iFinYear & ".pdf"
        ChkAll.Checked = False

        If iFilter = False Then
            ' The full list reads the sheet's SP rows; F2 is checked as the PAN, F3 goes to the
            ' name column, F4 to F8 form the address and F31 is the reference shown in column 5.
            iStr = "Select [F2], [F3], [F4], [F5], [F6], [F7], [F8], [F31] From [" & ImportTdsExcel.ExcSheetName & "] Where [F1] = 'SP'"
            ' DgvNtAvbl is cleared only on a full load; a search leaves it and DGV as they are,
            ' which lets the reset button switch back without reloading.
            DgvNtAvbl.Rows.Clear()
        Else
            ' Each box counts only when it is non-empty and differs from its Tag, which holds the
            ' placeholder text shown while the box is empty.
            If Len(txtNameDb.Text.Trim) > 0 And txtNameDb.Text.ToUpper <> txtNameDb.Tag.ToString.ToUpper Then
                ' The name search matches a substring of LastName, FirstName and MiddleName run
                ' together with no spaces, so last name AB and first name CD are matched by "BC".
                iPanFilter = "iif(LastName is null,'',LastName) + iif(FirstName is null,'',FirstName) + iif(MiddleName is null,'',MiddleName) LIKE '%" & Replace(txtNameDb.Text.Trim, "'", "''") & "%'"
            End If

            If Len(txtDedCode.Text.Trim) > 0 And txtDedCode.Text.ToUpper <> txtDedCode.Tag.ToString.ToUpper Then
                If iPanFilter.Trim.Length > 0 Then
                    ' Val then CInt turn the typed code into a number, so text that is not numeric
                    ' becomes 0.
                    iPanFilter = iPanFilter & " AND DeducteeCode = " & CInt(Val(txtDedCode.Text.Trim))
                Else
                    iPanFilter = " DeducteeCode = " & CInt(Val(txtDedCode.Text.Trim))
                End If
            End If

            If Len(iPanFilter.Trim) > 0 Then
                ' Name and code filters are resolved against DeducteeMaster first, because the
                ' sheet query does not use those fields; the matching PANs become an IN list on
                ' F2.
                iStr = "Select PAN From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID.Trim, "'", "''") & "' AND (" & iPanFilter & ")"
                iErr = False
                iDt2 = ClsDLDataManager.getTable(iStr, True, iErr)
                For Each iRow As DataRow In iDt2.Rows
                    If Len(iPanList.Trim) <= 0 Or iPanList Is Nothing Then
                        iPanList = "'" & iRow(0).ToString.Trim & "'"
                    Else
                        iPanList = iPanList & ",'" & iRow(0).ToString.Trim & "'"
                    End If
                Next
            End If

            If iPanList.Trim.Length = 0 Then
                ' If a name or code filter was given but no PAN matched, "AND 1 = 0" forces an
                ' empty result instead of dropping the filter; with no such filter the PAN list is
                ' simply not applied.
                iPanFilter = IIf(iPanFilter.Trim.Length > 0, " AND 1 = 0", "")
            Else
                ' e.g. two matching PANs P1 and P2 give " AND [F2] IN ('P1','P2')".
                iPanFilter = " AND [F2] IN (" & iPanList & ")"
            End If

            ' PAN, sheet name and reference filters apply directly to F2, F3 and F31 as substring
            ' matches, on top of any PAN list.
            If txtPan.Text.Trim.Length > 0 And txtPan.Text.ToUpper <> txtPan.Tag.ToString.ToUpper Then
                iPanFilter = iPanFilter & " AND [F2] LIKE '%" & Replace(txtPan.Text.Trim, "'", "''") & "%'"
            End If

            If txtNameNsdl.Text.Trim.Length > 0 And txtNameNsdl.Text.ToUpper <> txtNameNsdl.Tag.ToString.ToUpper Then
                iPanFilter = iPanFilter & " AND [F3] LIKE '%" & Replace(txtNameNsdl.Text.Trim, "'", "''") & "%'"
            End If

            If txtRefNo.Text.Trim.Length > 0 And txtRefNo.Text.ToUpper <> txtRefNo.Tag.ToString.ToUpper Then
                iPanFilter = iPanFilter & " AND [F31] LIKE '%" & Replace(txtRefNo.Text.Trim, "'", "''") & "%'"
            End If

            ' A search reads PH rows, while the full list reads SP rows.
            iStr = "Select [F2], [F3], [F4], [F5], [F6], [F7], [F8], [F31] From [" & ImportTdsExcel.ExcSheetName & "] Where [F1] = 'PH'" & iPanFilter
        End If

        iDt = ImportTdsExcel.GetExcTable(iStr)

        Pg.Minimum = 0
        ' One step per sheet row, plus one so the bar never overflows.
        Pg.Maximum = iDt.Rows.Count + 1
        Pg.Value = 0

        ' TotInv is reset here and then raised by GetPanName for each PAN it cannot find.
        TotNo = 0
        TotInv = 0

        DgvNtAvbl2.Rows.Clear()
        DgvSrc.Rows.Clear()

        For Each iRow As DataRow In iDt.Rows

            ' PanHash keeps the first row for each PAN, and later rows with a PAN already seen are
            ' skipped.
            If PanHash.Contains(iRow(0).ToString) Then Continue For

            PanHash.Add(iRow(0).ToString, "Set")

            Dim iFile As New System.IO.DirectoryInfo(txtFolder.Text.Trim)

            If CheckValidPAN(iRow(0).ToString) Then
                ' The pattern holds no wildcard, so GetFiles looks for exactly this name, e.g. PAN
                ' P1 with suffix _Q2_FY.pdf looks for P1_Q2_FY.pdf; a PAN without such a file gets
                ' no row.
                Dim FileList As System.IO.FileInfo() = iFile.GetFiles(iRow(0).ToString & iFileStr)
                If FileList.Length > 0 Then
                    Dim iDedCode As String = ""
                    Dim iPanName As String = ""
                    Dim iAdd As String = ""
                    Dim eMail As String = ""
                    For Each iFL As System.IO.FileInfo In FileList
                        ' If comparing based on PAN Name then load record in Datagrid based on comparing of PAN name from server table (SP) and then from textfile (PH)
                        ' if searching then load record comparing by different parameters like PAN No., Name, Form Ref. No. etc. from PH, then checking Pan Name and Address from 
                        ' server table (SP) 

                        If iFilter = False Then
                            With DGV

                                .RowCount = .RowCount + 1
                                .Item(0, .RowCount - 1).Value = False
                                .Item(1, .RowCount - 1).Value = iRow(0).ToString
                                .Item(2, .RowCount - 1).Value = iRow(1).ToString
                                .Item(3, .RowCount - 1).Value = iFL.Name.Trim

                                ' The DeducteeMaster lookup also fills iDedCode, iAdd and eMail
                                ' and may raise TotInv.
                                iPanName = GetPanName(iRow(0).ToString, iDedCode, iAdd, eMail)
                                .Item(4, .RowCount - 1).Value = iPanName
                                .Item(5, .RowCount - 1).Value = iRow(7).ToString
                                .Item(6, .RowCount - 1).Value = iDedCode
                                .Item(7, .RowCount - 1).Value = "Click Here"

                                ' Column 8 holds the sheet's address fields F4 to F8 on separate
                                ' lines and column 9 the DeducteeMaster address, so the detail
                                ' dialog receives both.
                                .Item(8, .RowCount - 1).Value = iRow(2).ToString & vbCrLf & iRow(3).ToString & vbCrLf & iRow(4).ToString & vbCrLf & iRow(5).ToString & vbCrLf & iRow(6).ToString
                                .Item(9, .RowCount - 1).Value = iAdd.ToString
                                .Item(10, .RowCount - 1).Value = eMail
                                TotNo += 1

                                ' Rows whose PAN is missing from DeducteeMaster are duplicated
                                ' into DgvNtAvbl with a blank database address and e-mail; the
                                ' test relies on the exact text GetPanName returns on a miss.
                                If iPanName.Trim.ToUpper = "Not Available".ToUpper Then
                                    With DgvNtAvbl
                                        .RowCount = .RowCount + 1
                                        .Item(0, .RowCount - 1).Value = False
                                        .Item(1, .RowCount - 1).Value = iRow(0).ToString
                                        .Item(2, .RowCount - 1).Value = iRow(1).ToString
                                        .Item(3, .RowCount - 1).Value = iFL.Name.Trim
                                        .Item(4, .RowCount - 1).Value = iPanName
                                        .Item(5, .RowCount - 1).Value = iRow(7).ToString
                                        .Item(6, .RowCount - 1).Value = iDedCode
                                        .Item(7, .RowCount - 1).Value = "Click Here"
                                        .Item(8, .RowCount - 1).Value = iRow(2).ToString & vbCrLf & iRow(3).ToString & vbCrLf & iRow(4).ToString & vbCrLf & iRow(5).ToString & vbCrLf & iRow(6).ToString
                                        .Item(9, .RowCount - 1).Value = ""
                                        .Item(10, .RowCount - 1).Value = ""
                                    End With
                                End If
                            End With
                        Else
                            ' Search results go to DgvSrc and their unmatched PANs to DgvNtAvbl2,
                            ' leaving the full list's grids untouched.
                            With DgvSrc

                                .RowCount = .RowCount + 1
                                .Item(0, .RowCount - 1).Value = False
                                .Item(1, .RowCount - 1).Value = iRow(0).ToString
                                .Item(2, .RowCount - 1).Value = iRow(1).ToString
                                .Item(3, .RowCount - 1).Value = iFL.Name.Trim

                                iPanName = GetPanName(iRow(0).ToString, iDedCode, iAdd, eMail)
                                .Item(4, .RowCount - 1).Value = iPanName
                                .Item(5, .RowCount - 1).Value = iRow(7).ToString
                                .Item(6, .RowCount - 1).Value = iDedCode
                                .Item(7, .RowCount - 1).Value = "Click Here"

                                .Item(8, .RowCount - 1).Value = iRow(2).ToString & vbCrLf & iRow(3).ToString & vbCrLf & iRow(4).ToString & vbCrLf & iRow(5).ToString & vbCrLf & iRow(6).ToString
                                .Item(9, .RowCount - 1).Value = iAdd.ToString
                                .Item(10, .RowCount - 1).Value = eMail
                                TotNo += 1

                                If iPanName.Trim.ToUpper = "Not Available".ToUpper Then
                                    With DgvNtAvbl2
                                        .RowCount = .RowCount + 1
                                        .Item(0, .RowCount - 1).Value = False
                                        .Item(1, .RowCount - 1).Value = iRow(0).ToString
                                        .Item(2, .RowCount - 1).Value = iRow(1).ToString
                                        .Item(3, .RowCount - 1).Value = iFL.Name.Trim
                                        .Item(4, .RowCount - 1).Value = iPanName
                                        .Item(5, .RowCount - 1).Value = iRow(7).ToString
                                        .Item(6, .RowCount - 1).Value = iDedCode
                                        .Item(7, .RowCount - 1).Value = "Click Here"
                                        .Item(8, .RowCount - 1).Value = iRow(2).ToString & vbCrLf & iRow(3).ToString & vbCrLf & iRow(4).ToString & vbCrLf & iRow(5).ToString & vbCrLf & iRow(6).ToString
                                        .Item(9, .RowCount - 1).Value = ""
                                        .Item(10, .RowCount - 1).Value = ""
                                    End With
                                End If
                            End With
                        End If
                    Next
                End If
            End If

            ' Advances once per sheet row, including skipped duplicates and invalid PANs, so the
            ' bar always reaches the row count.
            Pg.Value += 1
        Next

        Pg.Value = Pg.Maximum
        Pg.Value = 0

        iDt = Nothing

        ' A full load saves its totals for the reset button, clears the search boxes and shows
        ' DGV; a search shows DgvSrc instead.
        If iFilter = False Then
            ActTotNo = TotNo
            ActTotInv = TotInv
            txtPan.Text = ""
            txtNameNsdl.Text = ""
            txtNameDb.Text = ""
            txtRefNo.Text = ""
            txtDedCode.Text = ""
            Call SetTextBoxes()
            If DgvNtAvbl.Visible = True Or DgvSrc.Visible = True Or DgvNtAvbl2.Visible = True Then
                DgvNtAvbl.Visible = False
                DgvNtAvbl2.Visible = False
                DgvSrc.Visible = False
                DGV.Visible = True
            End If
        Else
            DGV.Visible = False
            DgvNtAvbl.Visible = False
            DgvNtAvbl2.Visible = False
            DgvSrc.Visible = True
        End If

        ' DgvInfo column 3 shows rows listed and column 4 PANs not found; clicking column 4 opens
        ' the matching not-available grid.
        DgvInfo.Item(3, 0).Value = TotNo
        DgvInfo.Item(4, 0).Value = TotInv

    End Sub

    ''' <summary>
    ''' Reads the first FH row of the imported sheet to set form type, financial year and quarter,
    ''' then writes them to DgvInfo columns 0 to 2. It reads Rows(0) directly, so the sheet must
    ''' contain an FH row.
    ''' </summary>
    Private Sub LoadLabelValues()
        Dim cTable As DataTable = Nothing
        Dim eMail As String = ""
        iStr = "Select [F3], [F16], [F27] From [" & ImportTdsExcel.ExcSheetName & "] Where [F1] = 'FH'"
        cTable = ImportTdsExcel.GetExcTable(iStr)
        Dim cRes As Double

        ' Form 16 has no quarter, so its PDFs carry only the year suffix; for any other form the
        ' quarter comes from a month in F27.
        If cTable.Rows(0).Item(0).ToString = "16" Then           'eTDS
            iQuarter = ""
            iFormtype = "Form " & cTable.Rows(0).Item(0).ToString
            ' The year text is F16, a hyphen and the last two digits of F16 plus one: a four-digit
            ' year N gives N followed by the two final digits of N+1.
            iFinYear = Val(cTable.Rows(0).Item(1)) & "-" & Mid((Val(cTable.Rows(0).Item(1)) + 1).ToString, 3, 2)
        Else                                                     'Tcs
            ' Characters five and six of F27 are read as the month: 4 to 6 give Q1, 7 to 9 Q2, 10
            ' to 12 Q3 and 1 to 3 Q4, e.g. "08" gives Q2. Any other value leaves iQuarter as it
            ' was from the previous load.
            cRes = Val(Mid(cTable.Rows(0).Item(2).ToString, 5, 2))
            If cRes = 4 Or cRes = 5 Or cRes = 6 Then
                iQuarter = "Q1"
            ElseIf cRes = 7 Or cRes = 8 Or cRes = 9 Then
                iQuarter = "Q2"
            ElseIf cRes = 10 Or cRes = 11 Or cRes = 12 Then
                iQuarter = "Q3"
            ElseIf cRes = 1 Or cRes = 2 Or cRes = 3 Then
                iQuarter = "Q4"
            End If

            iFormtype = "Form " & cTable.Rows(0).Item(0).ToString
            iFinYear = Val(cTable.Rows(0).Item(1)) & "-" & Mid((Val(cTable.Rows(0).Item(1)) + 1).ToString, 3, 2)

        End If

        cTable = Nothing

        ' DgvInfo always holds exactly one row; LoadDefaultGrid and the reset button write the
        ' totals into it.
        DgvInfo.RowCount = 1

        With DgvInfo
            .Item(0, 0).Value = iFormtype
            .Item(1, 0).Value = iFinYear
            .Item(2, 0).Value = iQuarter
        End With
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Search button: with no usable criteria it behaves as the reset button, otherwise it reloads
    ''' in search mode.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If CheckSrcCriteria() = False Then
            Button4.PerformClick()
        Else
            Call LoadDefaultGrid(True)
        End If
    End Sub

    ''' <summary>
    ''' True when at least one search box holds text other than its placeholder, the same test
    ''' LoadDefaultGrid applies before using each box.
    ''' </summary>
    Private Function CheckSrcCriteria() As Boolean
        CheckSrcCriteria = False

        If Len(txtPan.Text.Trim) <> 0 And txtPan.Text.ToUpper <> txtPan.Tag.ToString.ToUpper Then
            Return True
        End If

        If Len(txtNameNsdl.Text.Trim) <> 0 And txtNameNsdl.Text.ToUpper <> txtNameNsdl.Tag.ToString.ToUpper Then
            Return True
        End If

        If Len(txtNameDb.Text.Trim) <> 0 And txtNameDb.Text.ToUpper <> txtNameDb.Tag.ToString.ToUpper Then
            Return True
        End If

        If Len(txtRefNo.Text.Trim) <> 0 And txtRefNo.Text.ToUpper <> txtRefNo.Tag.ToString.ToUpper Then
            Return True
        End If

        If Len(txtDedCode.Text.Trim) <> 0 And txtDedCode.Text.ToUpper <> txtDedCode.Tag.ToString.ToUpper Then
            Return True
        End If

    End Function

    ''' <summary>
    ''' Reset: clears the search boxes and, if a search or not-available grid is showing, returns to
    ''' DGV and restores the totals saved by the last full load. DGV itself is not reloaded because
    ''' searches never change it.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ChkAll.Checked = False
        txtPan.Text = ""
        txtNameNsdl.Text = ""
        txtNameDb.Text = ""
        txtRefNo.Text = ""
        txtDedCode.Text = ""
        Call SetTextBoxes()
        If DgvNtAvbl.Visible = True Or DgvSrc.Visible = True Or DgvNtAvbl2.Visible = True Then
            DgvNtAvbl.Visible = False
            DgvNtAvbl2.Visible = False
            DgvSrc.Visible = False
            DGV.Visible = True
            DgvInfo.Item(3, 0).Value = ActTotNo
            DgvInfo.Item(4, 0).Value = ActTotInv
        End If
    End Sub

    ''' <summary>
    ''' The two name boxes are exclusive: focusing one empties the other and puts its placeholder
    ''' back.
    ''' </summary>
    Private Sub txtNameNsdl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNameNsdl.GotFocus
        Call OnTextGotFocus(txtNameNsdl)
        txtNameDb.Text = ""
        Call OnTextLostFocus(txtNameDb)
    End Sub

    Private Sub txtNameDb_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNameDb.GotFocus
        Call OnTextGotFocus(txtNameDb)
        txtNameNsdl.Text = ""
        Call OnTextLostFocus(txtNameNsdl)
    End Sub

    Private Sub txtDedCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDedCode.GotFocus
        Call OnTextGotFocus(txtDedCode)
    End Sub

    ''' <summary>
    ''' Lets through only digits and backspace (character code 8); every other key is marked handled
    ''' so it never reaches the box.
    ''' </summary>
    Private Sub txtDedCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDedCode.KeyPress
        If Char.IsNumber(e.KeyChar) Or Asc(e.KeyChar) = 8 Then
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Clicking the invalid count in column 4, when it is above zero, switches to the not-available
    ''' grid for the list in view: DgvNtAvbl for the full list, otherwise DgvNtAvbl2.
    ''' </summary>
    Private Sub DgvInfo_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvInfo.CellContentClick
        If e.RowIndex = -1 Then Exit Sub
        If e.ColumnIndex = 4 Then
            If Val(DgvInfo.Item(e.ColumnIndex, e.RowIndex).Value) > 0 Then
                If DGV.Visible = True Then
                    DgvNtAvbl.Visible = True
                Else
                    DgvNtAvbl2.Visible = True
                End If
                DGV.Visible = False
                DgvSrc.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ticks or clears every row of the visible grid on a below-normal worker thread, which hands
    ''' the work back to the UI thread; it acts only when DGV has rows, even if another grid is
    ''' showing.
    ''' </summary>
    Private Sub ChkAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkAll.ToggleStateChanged
        If DGV.RowCount > 0 Then
            If ChkAll.Checked = True Then
                TotChecked = 0
                Dim SelectThread As New System.Threading.Thread(AddressOf DgvSelectAll)
                SelectThread.Priority = Threading.ThreadPriority.BelowNormal
                Try
                    SelectThread.Start()
                Catch ex As Exception
                    Clslogger.LogInfo(ex)
                End Try
            Else
                TotChecked = 0
                Dim DeSelectThread As New System.Threading.Thread(AddressOf DgvDeSelectAll)
                DeSelectThread.Priority = Threading.ThreadPriority.BelowNormal
                Try
                    DeSelectThread.Start()
                Catch ex As Exception
                    Clslogger.LogInfo(ex)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by all four grids: the "Click Here" column 7 opens FrmAddInfo with the PAN, sheet
    ''' name and sheet address from columns 1, 2 and 8, and the DeducteeMaster name and address from
    ''' columns 4 and 9.
    ''' </summary>
    Private Sub DGV_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV.CellContentClick, DgvNtAvbl.CellContentClick, DgvSrc.CellContentClick, DgvNtAvbl2.CellContentClick
        If e.RowIndex = -1 Then Exit Sub
        If e.ColumnIndex = 7 Then
            Dim objAdd As New FrmAddInfo
            objAdd.iPan = CType(sender, DataGridView).Item(1, e.RowIndex).Value.ToString
            objAdd.iName = CType(sender, DataGridView).Item(2, e.RowIndex).Value.ToString
            objAdd.iAdd = CType(sender, DataGridView).Item(8, e.RowIndex).Value.ToString
            objAdd.oName = CType(sender, DataGridView).Item(4, e.RowIndex).Value.ToString
            objAdd.oAdd = CType(sender, DataGridView).Item(9, e.RowIndex).Value.ToString
            objAdd.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' Prints from the first visible grid in the fixed order DGV, DgvSrc, DgvNtAvbl, DgvNtAvbl2.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If DGV.Visible = True Then
            Call PrintFiles(DGV)
        ElseIf DgvSrc.Visible = True Then
            Call PrintFiles(DgvSrc)
        ElseIf DgvNtAvbl.Visible = True Then
            Call PrintFiles(DgvNtAvbl)
        ElseIf DgvNtAvbl2.Visible = True Then
            Call PrintFiles(DgvNtAvbl2)
        End If
    End Sub

    ''' <summary>
    ''' On focus, a box that is empty or still shows its Tag text is cleared and switched to black
    ''' regular 8pt for typing.
    ''' </summary>
    Private Sub OnTextGotFocus(ByRef iText As RadTextBox)
        If Len(iText.Text.Trim) = 0 Or iText.Text.ToUpper = iText.Tag.ToString.ToUpper Then
            iText.Text = ""
            iText.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            iText.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' On leaving, an empty box gets its Tag text back in grey italic 7pt, the state the other
    ''' handlers detect by comparing Text with Tag.
    ''' </summary>
    Private Sub OnTextLostFocus(ByRef iText As RadTextBox)
        If Len(iText.Text.Trim) = 0 Then
            iText.Text = iText.Tag
            iText.Font = New System.Drawing.Font("Verdana", 7.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            iText.ForeColor = Color.Gray
        End If
    End Sub

    ''' <summary>
    ''' Applies the placeholder to each search box that is empty; boxes with real text keep it.
    ''' </summary>
    Private Sub SetTextBoxes()
        Call OnTextLostFocus(txtPan)
        Call OnTextLostFocus(txtNameNsdl)
        Call OnTextLostFocus(txtNameDb)
        Call OnTextLostFocus(txtRefNo)
        Call OnTextLostFocus(txtDedCode)
    End Sub

    Private Sub txtPan_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPan.GotFocus
        Call OnTextGotFocus(txtPan)
    End Sub

    Private Sub txtPan_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPan.LostFocus
        Call OnTextLostFocus(txtPan)
    End Sub


    Private Sub txtNameNsdl_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNameNsdl.LostFocus
        Call OnTextLostFocus(txtNameNsdl)
    End Sub

    Private Sub txtNameDb_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNameDb.LostFocus
        Call OnTextLostFocus(txtNameDb)
    End Sub

    Private Sub txtRefNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefNo.GotFocus
        Call OnTextGotFocus(txtRefNo)
    End Sub

    Private Sub txtRefNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefNo.LostFocus
        Call OnTextLostFocus(txtRefNo)
    End Sub

    Private Sub txtDedCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDedCode.LostFocus
        Call OnTextLostFocus(txtDedCode)
    End Sub

    ''' <summary>
    ''' DGV reacts to a double click anywhere in a cell, while the other three grids react only to a
    ''' double click on cell content; column 0 is excluded so ticking the checkbox does not open the
    ''' PDF.
    ''' </summary>
    Private Sub DGV_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV.CellDoubleClick
        If e.RowIndex = -1 Then Exit Sub
        If e.ColumnIndex <> 0 Then
            Call OpenFile(e.RowIndex, sender)
        End If
    End Sub

    Private Sub DgvNtAvbl_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvNtAvbl.CellContentDoubleClick
        If e.RowIndex = -1 Then Exit Sub
        If e.ColumnIndex <> 0 Then
            Call OpenFile(e.RowIndex, sender)
        End If
    End Sub

    Private Sub DgvNtAvbl2_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvNtAvbl2.CellContentDoubleClick
        If e.RowIndex = -1 Then Exit Sub

        If e.ColumnIndex <> 0 Then
            Call OpenFile(e.RowIndex, sender)
        End If
    End Sub

    Private Sub DgvSrc_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvSrc.CellContentDoubleClick
        If e.RowIndex = -1 Then Exit Sub
        If e.ColumnIndex <> 0 Then
            Call OpenFile(e.RowIndex, sender)
        End If
    End Sub

    ''' <summary>
    ''' E-mails from the first visible grid, in the same order as printing.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If DGV.Visible = True Then
            Call MailFiles(DGV)
        ElseIf DgvSrc.Visible = True Then
            Call MailFiles(DgvSrc)
        ElseIf DgvNtAvbl.Visible = True Then
            Call MailFiles(DgvNtAvbl)
        ElseIf DgvNtAvbl2.Visible = True Then
            Call MailFiles(DgvNtAvbl2)
        End If
    End Sub

    ''' <summary>
    ''' Completion handler for an asynchronous send: each call advances the shared iPrint counter
    ''' and progress, and once iPrint equals TotChecked it resets the bar and hides the status cell.
    ''' The cancelled and error branches are empty, so every completion counts the same.
    ''' </summary>
    Private Sub sendMail_SendCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        Dim token As Object = e.UserState

        If e.Cancelled = True Then

        End If

        If (Not e.Error Is Nothing) Then

        Else

        End If

        If iPrint <> TotChecked Then
            iPrint += 1
            DgvPrint.Item(0, 0).Value = iPrint.ToString & "/" & TotChecked.ToString
            Pg.Value += 1
            Application.DoEvents()
        Else

            Pg.Value = Pg.Maximum
            Pg.Value = 0
            DgvPrint.Item(0, 0).Value = ""
            DgvPrint.Visible = False
            DgvInfo.Width = 834
            Application.DoEvents()

        End If
    End Sub

    ''' <summary>
    ''' E-mails each eligible row's PDF one at a time, showing an n/total count in DgvPrint. A row
    ''' is eligible only when ticked, with a deductee code above zero and a non-empty e-mail in
    ''' column 10, so rows whose PAN is missing from DeducteeMaster, which carry a blank code, are
    ''' never sent.
    ''' </summary>
    Private Sub MailFiles(ByVal iDgv As DataGridView)

        If ShowMessage("Do you want to E-Mail files for the selected records?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.No Then
            Exit Sub
        End If

        DGV.EndEdit()
        DgvSrc.EndEdit()
        DgvNtAvbl.EndEdit()
        DgvNtAvbl2.EndEdit()

        TotChecked = 0

        For i As Integer = 0 To iDgv.RowCount - 1
            If iDgv.Item(0, i).Value = True And Val(iDgv.Item(6, i).Value) > 0 And Len(iDgv.Item(10, i).Value.ToString.Trim) > 0 Then TotChecked += 1
        Next

        If TotChecked = 0 Then
            ShowMessage("Either no records are selected or the E-Mail Id's are not present for the selected records.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If

        Pg.Minimum = 0
        Pg.Maximum = TotChecked + 1
        Pg.Value = 0

        iPrint = 0

        If DgvPrint.RowCount = 0 Then
            DgvPrint.RowCount = 1
        End If
        DgvPrint.Columns(0).HeaderText = "E-Mail Status"
        DgvInfo.Width = 557
        DgvPrint.Visible = True
        Application.DoEvents()

        DgvPrint.Item(0, 0).Value = iPrint.ToString & "/" & TotChecked.ToString
        Application.DoEvents()

        Dim Abrt As Boolean

        With iDgv
            For i As Integer = 0 To .RowCount - 1
                If .Item(0, i).Value = True And Val(.Item(6, i).Value) > 0 And Len(.Item(10, i).Value.ToString.Trim) > 0 Then
                    Abrt = False
                    ' Each call gets the row's e-mail, the full PDF path and the form type text
                    ' from DgvInfo.
                    sendMail(.Item(10, i).Value.ToString, txtFolder.Text.Trim & "\" & .Item(3, i).Value.ToString, DgvInfo(0, 0).Value.ToString, Abrt)
                    ' sendMail sets Abrt through ByRef: True when this send failed, which stops the remaining sends.
                    If Abrt Then Exit For

                    iPrint += 1
                    DgvPrint.Item(0, 0).Value = iPrint.ToString & "/" & TotChecked.ToString
                    Pg.Value += 1
                    Application.DoEvents()
                End If
            Next
        End With

        ' Reached after the last row or after the first failed send; either way the bar and status
        ' cell are reset.
        Pg.Value = Pg.Maximum
        Pg.Value = 0
        DgvPrint.Item(0, 0).Value = ""
        DgvPrint.Visible = False
        DgvInfo.Width = 834
        Application.DoEvents()

        Exit Sub
    End Sub

    Private Sub txtPan_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPan.TextChanged

    End Sub
End Class
