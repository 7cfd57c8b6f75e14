' Shared WinForms helpers for list controls and lookups: they fill year and quarter lists, match a
' drop-down's selection to its typed text, turn organisation, recipient and PAN codes into labels
' or indexes, and run a few outside jobs such as zipping the error log, resizing an image, finding
' or closing a Java tool and reading the latest update number. The lookups come in pairs:
' RecipientType and getReceipientIndex invert each other, and getReceiptTypeFromPAN returns
' indexes in the same recipient numbering. Option Compare Text makes every = and Select Case
' string test in this module case-insensitive, so lower-case codes and labels match too. Members
' with a Try block report failures through getErrorMsg, ShowMessage, the console or the logger
' instead of passing them to the caller; the rest let exceptions through.
Option Compare Text
Imports DataAccessLayer
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.Math
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports GenericClass
Imports System.Windows
Imports System.Windows.Forms

Partial Module modCommon

    ''' <summary>
    ''' Makes the drop-down's selection agree with its typed text: when it is bound to a DataTable,
    ''' the row whose sAttachedColName column equals the text is selected, otherwise the first item;
    ''' when it is unbound, the first item is selected only if the text is not among the items.
    ''' </summary>
    Public Sub validate_combo(ByRef cmbBox As Telerik.WinControls.UI.CommandBarDropDownList, Optional ByVal sAttachedColName As String = "")
        Try
            ' A bound source that is not a DataTable makes this cast throw and ends in
            ' getErrorMsg; an unbound control gives Nothing and takes the item-list branch below.
            Dim dt As DataTable = CType(cmbBox.DataSource, DataTable)
            If Not IsNothing(dt) Then
                ' Single quotes are doubled so the text stays one literal, e.g. text it's with
                ' column Name gives the filter Name='it''s'. A DataTable source needs a column
                ' name, because an empty one makes the filter invalid and ends in getErrorMsg.
                Dim dr() As DataRow = dt.Select(sAttachedColName & "='" & Replace(cmbBox.Text, "'", "''") & "'")
                If Not IsNothing(dr) Then
                    If dr.Length > 0 Then
                        Dim i As Integer
                        ' Select returns rows, not their positions, so this loop finds the index
                        ' of the first equal row and uses it as the item index, which relies on
                        ' the items being bound in the table's row order.
                        For i = 0 To dt.Rows.Count - 1
                            If dt.Rows(i).Item(sAttachedColName).ToString = cmbBox.Text Then
                                cmbBox.SelectedIndex = i
                                Exit For
                            End If
                        Next
                    Else
                        ' No row matches the text, so the typed value is dropped and the first
                        ' item is chosen; an empty list leaves the control as it is.
                        If cmbBox.Items.Count > 0 Then
                            cmbBox.SelectedIndex = 0
                        End If
                    End If
                Else
                    If cmbBox.Items.Count > 0 Then
                        cmbBox.SelectedIndex = 0
                    End If
                End If
            Else
                ' Unbound list: if the text is already an item the selection is left alone,
                ' otherwise it falls back to the first item.
                If Not cmbBox.Items.Contains(cmbBox.Text) Then
                    If cmbBox.Items.Count > 0 Then
                        cmbBox.SelectedIndex = 0
                    End If
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Same rules as the CommandBarDropDownList overload, applied to a RadDropDownList.
    ''' </summary>
    Public Sub validate_combo(ByRef cmbBox As Telerik.WinControls.UI.RadDropDownList, Optional ByVal sAttachedColName As String = "")
        Try
            Dim dt As DataTable = CType(cmbBox.DataSource, DataTable)
            If Not IsNothing(dt) Then
                Dim dr() As DataRow = dt.Select(sAttachedColName & "='" & Replace(cmbBox.Text, "'", "''") & "'")
                If Not IsNothing(dr) Then
                    If dr.Length > 0 Then
                        Dim i As Integer
                        For i = 0 To dt.Rows.Count - 1
                            If dt.Rows(i).Item(sAttachedColName).ToString = cmbBox.Text Then
                                cmbBox.SelectedIndex = i
                                Exit For
                            End If
                        Next
                    Else
                        If cmbBox.Items.Count > 0 Then
                            cmbBox.SelectedIndex = 0
                        End If
                    End If
                Else
                    If cmbBox.Items.Count > 0 Then
                        cmbBox.SelectedIndex = 0
                    End If
                End If
            Else
                If Not cmbBox.Items.Contains(cmbBox.Text) Then
                    If cmbBox.Items.Count > 0 Then
                        cmbBox.SelectedIndex = 0
                    End If
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Same rules as the CommandBarDropDownList overload, applied to a standard WinForms ComboBox.
    ''' </summary>
    Public Sub validate_combo(ByRef cmbBox As System.Windows.Forms.ComboBox, Optional ByVal sAttachedColName As String = "")
        Try
            Dim dt As DataTable = CType(cmbBox.DataSource, DataTable)
            If Not IsNothing(dt) Then
                Dim dr() As DataRow = dt.Select(sAttachedColName & "='" & Replace(cmbBox.Text, "'", "''") & "'")
                If Not IsNothing(dr) Then
                    If dr.Length > 0 Then
                        Dim i As Integer
                        For i = 0 To dt.Rows.Count - 1
                            If dt.Rows(i).Item(sAttachedColName).ToString = cmbBox.Text Then
                                cmbBox.SelectedIndex = i
                                Exit For
                            End If
                        Next
                    Else
                        If cmbBox.Items.Count > 0 Then
                            cmbBox.SelectedIndex = 0
                        End If
                    End If
                Else
                    If cmbBox.Items.Count > 0 Then
                        cmbBox.SelectedIndex = 0
                    End If
                End If
            Else
                If Not cmbBox.Items.Contains(cmbBox.Text) Then
                    If cmbBox.Items.Count > 0 Then
                        cmbBox.SelectedIndex = 0
                    End If
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
    ''' <summary>
    ''' Asks the user for a folder, zips the error log there and tells them where it went; any
    ''' exception message is shown in the dialog instead of getErrorMsg.
    ''' </summary>
    Public Sub ExportZipFile()
        Try


            Dim savefilelocation As String = getFileName_PathFromUser()
            CreateErrorLogZip(savefilelocation)
            ' The shown path assumes CreateErrorLogZip writes a file named LogFile.zip directly
            ' inside the chosen folder.
            ShowMessage("File has been saved." & vbNewLine & _
                        "Location of File is :" & savefilelocation & "\LogFile.zip", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub
    ''' <summary>
    ''' Selects the first grid row whose OrgIdName cell, trimmed, equals the saved current
    ''' organisation ID.
    ''' </summary>
    Friend Sub SelectingDataGridRow(ByRef Dgv As DataGridView, Optional ByVal OrgIdName As String = "")
        Dim i As Int32 = 0
        For i = 0 To Dgv.Rows.Count - 1
            ' Cell values go through Convert.ToString so an empty cell compares as an empty
            ' string; with Option Compare Text the match ignores case.
            If Convert.ToString(Dgv.Item(OrgIdName, i).Value).Trim = Convert.ToString(My.Settings.gCurrentOrgID.Trim) Then
                ' The old selection is cleared only once a match is found, so with no match the
                ' grid keeps whatever it had selected.
                Dgv.ClearSelection()
                Dgv.Rows(i).Selected = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Doubles each single quote for use inside a quoted SQL or filter literal, e.g. it's becomes
    ''' it''s; on an exception it reports the error and returns an empty string.
    ''' </summary>
    Public Function QReplace(str As String) As String
        Try
            Return Replace(str, "'", "''")
        Catch ex As Exception
            getErrorMsg()
            Return ""
        End Try
    End Function

    Public Sub gettaxcalculator()
        Try
            ' The page is opened through the shell only when a connection is reported; otherwise
            ' the user gets a message and nothing is launched.
            If IsConnectionAvailable() Then
                Process.Start(TaxCalculatorlinkUrl)
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()

        End Try

    End Sub
    ''' <summary>
    ''' Maps a one-letter organisation type code to its label; an unknown code returns an empty
    ''' string, and lower-case letters match because of Option Compare Text.
    ''' </summary>
    Friend Function RetunOrgTypeName(OrgTypeCode As String) As String
        Dim strOrgtype As String = ""
        Dim sTypeCode As String = OrgTypeCode
        Select Case sTypeCode
            Case "A"
                strOrgtype = "Central Government"
            Case "S"
                strOrgtype = "State Government"
            Case "D"
                strOrgtype = "Statutory body (Central Govt.)"
            Case "E"
                strOrgtype = "D-Statutory body (Central Govt.)"
            Case "G"
                strOrgtype = "Autonomous body (Central Govt.)"
            Case "H"
                strOrgtype = "Autonomous body (State Govt.)"
            Case "L"
                strOrgtype = "Local Authority (Central Govt.)"
            Case "N"
                strOrgtype = "Local Authority (State Govt.)"
            Case "K"
                strOrgtype = "Company"
            Case "M"
                strOrgtype = "Branch / Division of Company"
            Case "P"
                strOrgtype = "Association of Person (AOP)"
            Case "T"
                strOrgtype = "Association of Person (Trust)"
            Case "J"
                strOrgtype = "Artificial Juridical Person"
            Case "B"
                strOrgtype = "Body of Individuals"
            Case "Q"
                strOrgtype = "Individual/HUF"
            Case "F"
                strOrgtype = "Firm"

        End Select

        Return strOrgtype
    End Function
    ''' <summary>
    ''' Derives a recipient type index from the fourth character of the PAN, using the numbering of
    ''' RecipientType: C gives 2 (Domestic Company), H gives 5 (HUF), F gives 6 (Firm), G or L give
    ''' 14 (Local Authority).
    ''' </summary>
    Public Function getReceiptTypeFromPAN(strPAN As String) As Short

        ' Mid is 1-based, so position 4 is the fourth character; a shorter string yields an empty
        ' string and falls to Case Else, which returns 0 like the listed personal codes.
        Select Case Mid(strPAN, 4, 1)
            Case "P", "A", "B", "J", "T"
                Return 0
            Case "C"
                Return 2
            Case "H"
                Return 5
            Case "F"
                Return 6
            Case "G", "L"
                Return 14
            Case Else
                Return 0
        End Select

    End Function
    ''' <summary>
    ''' Stretches the source image to exactly width by height with bicubic filtering, ignoring
    ''' aspect ratio, and saves the result as a BMP whatever extension dstImgAdr has.
    ''' </summary>
    Public Sub resizeImage(srcImgAdr As String, dstImgAdr As String,
    width As Integer, height As Integer)
        Dim objSrcImg As New PictureBox()
        'load source image
        objSrcImg.Image = New Bitmap(srcImgAdr)
        ' The image is copied into a new Bitmap and the one loaded from the file is disposed,
        ' which releases the file lock GDI+ holds on a file-loaded Bitmap, so the destination may
        ' be the same path as the source.
        Dim srcImg As New Bitmap(objSrcImg.Image)
        objSrcImg.Image.Dispose()
        objSrcImg.Dispose()
        ' The destination bitmap has the requested size; the source rectangle below covers the
        ' whole source, so the full picture is scaled into it.
        Dim dstImg As New Bitmap(width, height)
        'get graphics context
        Dim g As Graphics = Graphics.FromImage(dstImg)
        'define interpolation mode
        g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        'draw image
        g.DrawImage(srcImg, New Rectangle(0, 0, width, height),
        New Rectangle(0, 0,
        srcImg.Width, srcImg.Height),
        GraphicsUnit.Pixel)
        'release resources
        g.Dispose()
        'save result
        dstImg.Save(dstImgAdr, System.Drawing.Imaging.ImageFormat.Bmp)
        ' Both bitmaps are released only after the save, since the drawing and the save still need
        ' them.
        srcImg.Dispose()
        dstImg.Dispose()
        srcImg = Nothing
        dstImg = Nothing
    End Sub

    ''' <summary>
    ''' Turns a month number counted from April into its name: 1 is April, 9 is December, 10 is
    ''' January and 12 is March; values outside 1 to 12 return an empty string.
    ''' </summary>
    Friend Function GetChallanMonth(Month As Integer) As String
        Dim mstr As String = ""
        If Month = 1 Then
            mstr = "April"
        ElseIf Month = 2 Then
            mstr = "May"
        ElseIf Month = 3 Then
            mstr = "June"
        ElseIf Month = 4 Then
            mstr = "July"
        ElseIf Month = 5 Then
            mstr = "August"
        ElseIf Month = 6 Then
            mstr = "September"
        ElseIf Month = 7 Then
            mstr = "October"
        ElseIf Month = 8 Then
            mstr = "November"
        ElseIf Month = 9 Then
            mstr = "December"
        ElseIf Month = 10 Then
            mstr = "January"
        ElseIf Month = 11 Then
            mstr = "February"
        ElseIf Month = 12 Then
            mstr = "March"
        End If
        Return mstr
    End Function
    ''' <summary>
    ''' Clears and refills the list with a fixed range of financial years, newest first, so index 0
    ''' selects the newest year.
    ''' </summary>
    Friend Sub fillradyear(ByVal cmb As Telerik.WinControls.UI.RadDropDownList)
        cmb.Items.Clear()
        cmb.Items.Add("2026-27")
        cmb.Items.Add("2025-26")
        cmb.Items.Add("2024-25")
        cmb.Items.Add("2023-24")
        cmb.Items.Add("2022-23")
        cmb.Items.Add("2021-22")
        cmb.Items.Add("2020-21")
        cmb.Items.Add("2019-20")
        cmb.Items.Add("2018-19")
        cmb.Items.Add("2017-18")
        cmb.Items.Add("2016-17")
        cmb.Items.Add("2015-16")
        cmb.Items.Add("2014-15")
        cmb.Items.Add("2013-14")
        cmb.Items.Add("2012-13")
        cmb.Items.Add("2011-12")
        cmb.Items.Add("2010-11")
        cmb.Items.Add("2009-10")
        cmb.Items.Add("2008-09")
        cmb.Items.Add("2007-08")
        ' Needs the list filled above; selecting index 0 also raises the control's
        ' selection-changed handling.
        cmb.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Same fixed year list and newest-first selection as fillradyear, for a standard ComboBox.
    ''' </summary>
    Friend Sub fillyear(ByVal cmb As System.Windows.Forms.ComboBox)
        cmb.Items.Clear()
        cmb.Items.Add("2026-27")
        cmb.Items.Add("2025-26")
        cmb.Items.Add("2024-25")
        cmb.Items.Add("2023-24")
        cmb.Items.Add("2022-23")
        cmb.Items.Add("2021-22")
        cmb.Items.Add("2020-21")
        cmb.Items.Add("2019-20")
        cmb.Items.Add("2018-19")
        cmb.Items.Add("2017-18")
        cmb.Items.Add("2016-17")
        cmb.Items.Add("2015-16")
        cmb.Items.Add("2014-15")
        cmb.Items.Add("2013-14")
        cmb.Items.Add("2012-13")
        cmb.Items.Add("2011-12")
        cmb.Items.Add("2010-11")
        cmb.Items.Add("2009-10")
        cmb.Items.Add("2008-09")
        cmb.Items.Add("2007-08")
        cmb.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Fills the quarter list so that Quarter-n always sits at index n; index 0 holds a blank entry
    ''' when gCurrentFinyear is above 2009 and All Quarters otherwise, and that entry is selected.
    ''' </summary>
    Friend Sub fillQuarter(ByVal cmb As Telerik.WinControls.UI.CommandBarDropDownList)
        cmb.Items.Clear()
        ' The year test only changes the text of the first entry; the four quarters that follow
        ' are the same in both branches.
        If gCurrentFinyear > 2009 Then
            cmb.Items.Add("")
            cmb.Items.Add("Quarter-1")
            cmb.Items.Add("Quarter-2")
            cmb.Items.Add("Quarter-3")
            cmb.Items.Add("Quarter-4")
        Else
            cmb.Items.Add("All Quarters")
            cmb.Items.Add("Quarter-1")
            cmb.Items.Add("Quarter-2")
            cmb.Items.Add("Quarter-3")
            cmb.Items.Add("Quarter-4")
        End If
        cmb.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Same quarter layout and first-entry selection as the CommandBarDropDownList overload, for a
    ''' standard ComboBox.
    ''' </summary>
    Friend Sub fillQuarter(ByVal cmb As System.Windows.Forms.ComboBox)
        cmb.Items.Clear()
        If gCurrentFinyear > 2009 Then
            cmb.Items.Add("")
            cmb.Items.Add("Quarter-1")
            cmb.Items.Add("Quarter-2")
            cmb.Items.Add("Quarter-3")
            cmb.Items.Add("Quarter-4")
        Else
            cmb.Items.Add("All Quarters")
            cmb.Items.Add("Quarter-1")
            cmb.Items.Add("Quarter-2")
            cmb.Items.Add("Quarter-3")
            cmb.Items.Add("Quarter-4")
        End If
        cmb.SelectedIndex = 0
    End Sub


    ''' <summary>
    ''' Appends the four quarters without clearing, so a second call adds duplicates, and index 0 is
    ''' Quarter-1 only if the list was empty before.
    ''' </summary>
    Friend Sub fillQuarter1(ByVal cmb As Telerik.WinControls.UI.RadDropDownList)
        cmb.Items.Add("Quarter-1")
        cmb.Items.Add("Quarter-2")
        cmb.Items.Add("Quarter-3")
        cmb.Items.Add("Quarter-4")
        cmb.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Same append-only behaviour as the RadDropDownList overload, for a standard ComboBox.
    ''' </summary>
    Friend Sub fillQuarter1(ByVal cmb As System.Windows.Forms.ComboBox)
        cmb.Items.Add("Quarter-1")
        cmb.Items.Add("Quarter-2")
        cmb.Items.Add("Quarter-3")
        cmb.Items.Add("Quarter-4")
        cmb.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Switches the main tab form back to its organisation list: the central panel is emptied and
    ''' hidden, the menu, financial-year picker and organisation grid are shown, and the grid is
    ''' reloaded.
    ''' </summary>
    Friend Sub TabParentFormatSettings()
        With frmTabParent
            .pnlMain.Controls.Clear()
            .pnlMain.Visible = False
            .PnlMenu1.Visible = True
            .PnlMenu1.Visible = True
            .Panel1.Visible = True
            .CmbFinYear.Visible = True
            .lblFinYear.Visible = True
            .DgvOrg.Visible = True
            .DgvOrg.Dock = DockStyle.Fill
            ' The grid is refilled after being made visible and docked, with empty arguments and
            ' False passed to filldataGridView.
            filldataGridView(.DgvOrg, "", "", False, "")
        End With
    End Sub
    ''' <summary>
    ''' Turns a recipient type index from 0 to 14 into its label; other values return an empty
    ''' string, and getReceipientIndex maps the labels back to the same numbers.
    ''' </summary>
    Friend Function RecipientType(Code As Integer) As String
        Dim strCode As String = ""
        Select Case Code
            Case 0
                strCode = "Individual"
            Case 1
                strCode = "Resident Non - Corporate"
            Case 2
                strCode = "Domestic Company"
            Case 3
                strCode = "UTI"
            Case 4
                strCode = "Life Insurance Corporation"
            Case 5
                strCode = "HUF"
            Case 6
                strCode = "Firm"
            Case 7
                strCode = "Banking/Financial Institution"
            Case 8
                strCode = "Non-Resident"
            Case 9
                strCode = "Non-Domestic Company"
            Case 10
                strCode = "Offshore Fund"
            Case 11
                strCode = "Foreign Institution"
            Case 12
                strCode = "Non-Resident HUF"
            Case 13
                strCode = "Co-operative Society"
            Case 14
                strCode = "Local Authority"
        End Select
        Return strCode
    End Function

    ''' <summary>
    ''' Inverse of RecipientType: each label returns its index, so RecipientType(9) gives
    ''' Non-Domestic Company and that gives 9 here; a text that matches no Case returns 0, the
    ''' Integer default.
    ''' </summary>
    Public Function getReceipientIndex(strRecpType) As Integer
        Select Case strRecpType
            Case "Individual"
                Return 0
            Case "Resident Non - Corporate"
                Return 1
            ' Company is also listed under index 9 below, but Select Case takes the first matching
            ' Case, so Company always returns 2.
            Case "Domestic Company", "Company"
                Return 2
            Case "UTI"
                Return 3
            Case "Life Insurance Corporation"
                Return 4
            Case "HUF"
                Return 5
            Case "Firm"
                Return 6
            Case "Banking/Financial Institution"
                Return 7
            Case "Non-Resident"
                Return 8
            Case "Non-Domestic Company", "Company"
                Return 9
            Case "Offshore Fund"
                Return 10
            Case "Foreign Institution"
                Return 11
            Case "Non-Resident HUF"
                Return 12
            Case "Co-operative Society"
                Return 13
            Case "Local Authority"
                Return 14
        End Select
    End Function

    ''' <summary>
    ''' Picks the PAN fourth-character letters allowed for the chosen recipient type, such as C for
    ''' Domestic Company or H for HUF, and clears that list for the three placeholder PAN values.
    ''' </summary>
    Public Sub CheckPanWithRecepType(CmbRecipientType As String, TextBoxPANNo As String)
        Try
            ' Substring is 0-based, so index 3 is the fourth character; a PAN shorter than four
            ' characters makes it throw, and the empty Catch then ends the method without a
            ' message.
            Dim PANId4No As String = TextBoxPANNo.Substring(3, 1)
            Dim PANID4Str As String = ""
            Select Case CmbRecipientType
                Case "Individual"
                    PANID4Str = "P"
                Case "Resident Non - Corporate"
                    PANID4Str = "P"
                Case "Domestic Company"
                    PANID4Str = "C"
                Case "UTI"
                    PANID4Str = "G, T, L"
                Case "Life Insurance Corporation"
                    PANID4Str = "G, T, L"
                Case "HUF"
                    PANID4Str = "H"
                Case "Firm"
                    PANID4Str = "F"
                Case "Banking/Financial Institution"
                    PANID4Str = "G, T, L"
                Case "Non-Resident"
                    PANID4Str = "P"
                Case "Non-Domestic Company"
                    PANID4Str = "C"
                Case "Offshore Fund"
                    PANID4Str = "G, T, L"
                Case "Foreign Institution"
                    PANID4Str = "F, C"
                Case "Non-Resident HUF"
                    PANID4Str = "H"
                Case "Co-operative Society"
                    PANID4Str = "C, H, A, F, B, J"
                Case "Local Authority"
                    PANID4Str = "L"
                Case "AOP Case except companies as members"
                    PANID4Str = "A"
                Case "AOP Case companies as members"
                    PANID4Str = "A"
                Case "BOI"
                    PANID4Str = "B"
                Case "Artifical Juridical Person"
                    PANID4Str = "J"
                Case "Others"
                    PANID4Str = "G, T, L"
            End Select
            ' These placeholder values stand in for a PAN rather than hold one, so no
            ' fourth-character rule applies to them.
            If TextBoxPANNo = "PANAPPLIED" Or TextBoxPANNo = "PANINVALID" Or TextBoxPANNo = "PANNOTAVBL" Then
                PANID4Str = ""
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reports whether java.exe can be started from the search path; a successful test also leaves
    ''' that Java process running.
    ''' </summary>
    Friend Function FindJava() As Boolean
        Try
            Process.Start("java.exe")
            Return True
        Catch ex As Exception
            Dim Mypath As String = My.Application.Info.DirectoryPath
            If ShowMessage("Please install Java to validate the file, Do you want to install it", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                ' The bundled installer from the application folder starts without waiting, so
                ' False is returned while installation may still be running and the caller must
                ' check again later.
                Shell(Mypath & "\jre-8u231-windows-i586.exe", AppWinStyle.MinimizedFocus, False)
                Return False
            Else
                ShowMessage("File cannot be validate without Java", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            End If
            ' Reached after the user declines the install; only a successful start of java.exe
            ' returns True.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Finds every process whose main window title contains the validation utility's title, asks it
    ''' to close and kills it if it has not exited within five seconds.
    ''' </summary>
    Friend Sub CloseJavaUtility()
        ' Loop through the processes and close them
        For Each proc As Process In Process.GetProcesses()
            ' Each process has its own Try, so one that cannot be read or has already exited is
            ' written to the console and the loop goes on with the rest.
            Try
                ' Check if the main window title contains the desired text
                If proc.MainWindowTitle.Contains("TDS/TCS File Validation") Then
                    Console.WriteLine("Closing process: " & proc.ProcessName & " (PID: " & proc.Id & ")")
                    ' CloseMainWindow only sends a close request to the window, which is why the
                    ' wait and the forced kill follow it.
                    proc.CloseMainWindow()  ' Close the main window gracefully

                    ' Wait for the process to exit
                    proc.WaitForExit(5000)
                    ' If it didn't close, kill the process
                    If Not proc.HasExited Then
                        proc.Kill()  ' Force close the process
                    End If
                End If
            Catch ex As Exception
                Console.WriteLine("Error: " & ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Reads the highest live update number from the database, saves it into the user settings when
    ''' it is not empty, and returns it.
    ''' </summary>
    Public Function GetVersion() As String
        Dim liveUpdate As String = ""
        Try
            liveUpdate = ClsDLDataManager.GetScalarValue("select max(LiveUpdateNo) from etdsLiveUpdate")
            ' An empty result leaves the stored setting untouched, so an earlier saved value is
            ' kept.
            If liveUpdate <> "" Then
                My.Settings.UpdatedUptoVersion = liveUpdate
                My.Settings.Save()
            End If

        Catch ex As Exception
            ' A failed query is only logged, and the method then returns an empty string.
            Clslogger.LogInfo(ex.Message)
        End Try
        Return liveUpdate
    End Function


End Module
