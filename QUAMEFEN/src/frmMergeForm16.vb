' Pairs Part A and Part B PDF files by an identifier found in their paths and merges each matched
' pair into one PDF; it also signs user-chosen PDFs with a digital certificate. Both jobs share
' one DataTable, which is rebuilt with one of two column layouts: the merge layout on load and
' when files are picked, and the signing layout when signing starts. After each pick the grid is
' rebound to that table, and the merge and sign handlers write their result flags back into its
' rows. Option Compare Text makes the plain string comparisons with = case-insensitive.
Option Compare Text
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Public Class frmMergeForm16
    ''' <summary>
    ''' This instance is replaced by CreteColumns whenever files are picked, so its column layout
    ''' shows which job the current rows belong to.
    ''' </summary>
    Dim DataTableFiles As DataTable = New DataTable("FilesList")

    Dim MergePdf As New MergePdfs.MergePdfsForm
    Dim Dsc As DigitalSignature.Dig_Sig
    Dim sStrSignName As String = ""
    ' Certificate collection for the certificate used from Browser
    Dim BrowserCertColl As X509Certificate2Collection
    ' Certificate collection for the certificate used from Token
    Dim TokenCertColl As X509Certificate2Collection

    Private Sub btnMerge_Click(sender As Object, e As EventArgs) Handles btnMerge.Click

        For Each row As DataRow In DataTableFiles.Rows
            ' The PartA column exists only in the merge layout, so clicking Merge after a signing
            ' pick does nothing. Rows marked "Multiple Files" or "Not Found" are skipped.
            If DataTableFiles.Columns.Contains("PartA") AndAlso (Convert.ToString(row("PartA")) = "Found" And Convert.ToString(row("PartB")) = "Found") Then

                Dim MergedFilePath = Convert.ToString(row("FilePathA"))
                ' Removes "parta" and any run of non-word characters, underscore or hyphen just
                ' before it, anywhere in the path. For example, C:\Out\ABCDE1234F_PartA.pdf
                ' becomes C:\Out\ABCDE1234F.pdf, and the next step turns it into
                ' C:\Out\ABCDE1234F_Merged.pdf.
                MergedFilePath = System.Text.RegularExpressions.Regex.Replace(MergedFilePath, "(\W+|_|-|)(parta)", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                'To check File is already merged or not
                If Not MergedFilePath.ToLower.Contains("merged") Then
                    'IF FOUND MERGED FILE THEN DONT ADD Merged IN FILE NAME
                    MergedFilePath = Path.Combine(Path.GetDirectoryName(MergedFilePath), Path.GetFileNameWithoutExtension(MergedFilePath) & "_Merged" & Path.GetExtension(MergedFilePath))
                End If

                ' The Part A path is passed first and the Part B path second.
                Dim FileArr() As String = {Convert.ToString(row("FilePathA")), Convert.ToString(row("FilePathB"))}

                ' Merged is a Boolean column, so the DataTable converts the string "True". A
                ' failed merge leaves the cell empty.
                If MergePdf.MergePdfFiles(FileArr, MergedFilePath) Then
                    row("Merged") = "True"
                End If
            End If
        Next
    End Sub

    Private Sub btnPanvarify_Click(sender As Object, e As EventArgs) Handles btnPanvarify.Click

        ' The dialog is modal, so the sign name and certificate fields are read only after it
        ' closes. They are copied out before Dispose.
        Dim PDF As New frmDigitalSignature
        PDF.sDG12BA_16 = "16AB"
        PDF.BringToFront()
        PDF.ShowDialog(Me)

        Me.sStrSignName = PDF.sStrSignName

        Dim certString As String = PDF.certTextBox.Text
        Dim passwd As String = PDF.passwordBox.Text

        PDF.Dispose()
        PDF = Nothing

        Dim ErrMsg As String = ""
        Dim SignedFileNewratty = ""
        Dim outFile = ""

        ' Creates the Dig_Sig instance that the signing loop below relies on. Until this runs, Dsc
        ' is Nothing.
        MakeCertColl()

        Dim ob As New OpenFileDialog()
        With ob
            .Filter = "Pdf Files(*.pdf)|*.pdf"
            .Title = sProdName & " (Select files for Digital Signature)"
            .FileName = "*.pdf"
            .Multiselect = True
        End With

        DgvPanList.DataSource = Nothing
        DgvPanList.Columns.Clear()
        DataTableFiles.Clear()

        ' Switches the table to the signing layout (FilePathA, FileName, DSC), replacing any merge
        ' rows.
        CreteColumns(True)

        ' If the dialog is cancelled, the table stays empty, the loop below does nothing, and the
        ' grid stays unbound.
        If ob.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim files() As String
            files = ob.FileNames
            Dim lstFile = files.ToList

            For Each file As String In lstFile
                If Path.GetExtension(file).ToLower = ".pdf" Then
                    DataTableFiles.Rows.Add()
                    DataTableFiles.Rows(DataTableFiles.Rows.Count - 1)("FilePathA") = file
                    DataTableFiles.Rows(DataTableFiles.Rows.Count - 1)("FileName") = Path.GetFileName(file)
                End If
            Next
            DgvPanList.DataSource = DataTableFiles
            DgvPanList.Columns("FilePathA").IsVisible = False
            DgvPanList.Columns("FileName").Width = 400

        End If

        For Each row As DataRow In DataTableFiles.Rows
            Dim SignedFilePath As String = Convert.ToString(row("FilePathA"))
            SignedFileNewratty = SignedFilePath

            ' The check is on the file name only and ignores case. For example, Form 16.pdf
            ' becomes Form 16_Signed.pdf, while MySigned.pdf keeps its name.
            If Not Path.GetFileName(SignedFilePath).ToLower.Contains("signed") Then
                SignedFilePath = Path.Combine(Path.GetDirectoryName(SignedFilePath), Path.GetFileNameWithoutExtension(SignedFilePath) + "_Signed" + Path.GetExtension(SignedFilePath))
            End If
            outFile = SignedFilePath

            ' Special characters are removed only from the output file name. The folder is kept.
            SignedFileNewratty = Convert.ToString(row("FilePathA"))
            outFile = Path.Combine(Path.GetDirectoryName(SignedFilePath), modCommon.RemoveSpecialCharactersFile(Path.GetFileNameWithoutExtension(outFile) + Path.GetExtension(outFile)))


            ' Non-blank certificate text means the given certificate and password are used (the
            ' True flag). Otherwise False and empty strings are passed. The sign name goes through
            ' Val and CInt, so non-numeric text becomes 0.
            If Not certString.Trim() = "" Then
                If Not Dsc.SignPdf(SignedFileNewratty, outFile, True, ErrMsg, CInt(Val(sStrSignName)), True, certString, passwd) Then
                    MsgBox(ErrMsg, MsgBoxStyle.Information, modCommon.sProdName)
                    ' The first failure stops the loop. Rows before it stay marked True and later
                    ' rows are never attempted.
                    Exit Sub
                Else
                    row("DSC") = "True"
                End If
            Else
                If Not Dsc.SignPdf(SignedFileNewratty, outFile, True, ErrMsg, CInt(Val(sStrSignName)), False, "", "") Then
                    MsgBox(ErrMsg, MsgBoxStyle.Information, modCommon.sProdName)
                    Exit Sub
                Else
                    row("DSC") = "True"
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Creates a new Dig_Sig on every signing run and loads the browser and token certificate
    ''' collections into the form fields.
    ''' </summary>
    Private Sub MakeCertColl()
        Dsc = New DigitalSignature.Dig_Sig
        BrowserCertColl = Dsc.GetBrowserCertColl()
        TokenCertColl = Dsc.GetTokenCertColl()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnLocation_Click(sender As Object, e As EventArgs) Handles btnLocation.Click

        Dim ob As New OpenFileDialog()
        With ob
            .Filter = "Pdf Files(*.pdf)|*.pdf"
            .Title = sProdName
            .FileName = "*.pdf"
            .Multiselect = True
        End With

        DgvPanList.DataSource = Nothing
        DgvPanList.Columns.Clear()
        DataTableFiles.Clear()

        CreteColumns()

        If ob.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim files() As String
            files = ob.FileNames
            Dim lstFile = files.ToList
            ' A path containing "partb" goes to the B list and every other path goes to the A
            ' list. Paths containing "merged" anywhere are left out of both. All checks ignore
            ' case and look at the whole path.
            Dim lstFilePartA = lstFile.Where(Function(file) Not file.ToLower.Contains("partb") And Not file.ToLower.Contains("merged")).ToList
            Dim lstFilePartB = lstFile.Where(Function(file) file.ToLower.Contains("partb") And Not file.ToLower.Contains("merged")).ToList

            For Each file As String In lstFilePartA
                If Path.GetExtension(file).ToLower = ".pdf" Then
                    ' Takes the first run in the full path of five letters, four digits and one
                    ' letter, ignoring case.
                    Dim Panname As String = System.Text.RegularExpressions.Regex.Match(file, "[a-z]{5}[0-9]{4}[a-z]", System.Text.RegularExpressions.RegexOptions.IgnoreCase).Value

                    ' String.Contains is ordinal, so the identifier must appear in the Part B path
                    ' with the same letter case.
                    Dim PartBFile = lstFilePartB.Where(Function(file1) file1.Contains(Panname)).ToArray

                    DataTableFiles.Rows.Add()
                    ' Only an exact single match stores both paths and sets Found/Found, which is
                    ' what btnMerge_Click needs. Rows with multiple or no matches get no paths at
                    ' all.
                    If PartBFile IsNot Nothing And PartBFile.Length = 1 Then
                        DataTableFiles.Rows(DataTableFiles.Rows.Count - 1)("FilePathA") = file
                        DataTableFiles.Rows(DataTableFiles.Rows.Count - 1)("FilePathB") = Convert.ToString(PartBFile.First)
                        DataTableFiles.Rows(DataTableFiles.Rows.Count - 1)("FileName") = Path.GetFileName(file)
                        DataTableFiles.Rows(DataTableFiles.Rows.Count - 1)("PartA") = "Found"
                        DataTableFiles.Rows(DataTableFiles.Rows.Count - 1)("PartB") = "Found"
                    ElseIf PartBFile IsNot Nothing And PartBFile.Length > 1 Then
                        DataTableFiles.Rows(DataTableFiles.Rows.Count - 1)("FileName") = Path.GetFileName(file)
                        DataTableFiles.Rows(DataTableFiles.Rows.Count - 1)("PartA") = "Found"
                        DataTableFiles.Rows(DataTableFiles.Rows.Count - 1)("PartB") = "Multiple Files"
                    ElseIf PartBFile Is Nothing Or PartBFile.Count = 0 Then
                        DataTableFiles.Rows(DataTableFiles.Rows.Count - 1)("FileName") = Path.GetFileName(file)
                        DataTableFiles.Rows(DataTableFiles.Rows.Count - 1)("PartA") = "Found"
                        DataTableFiles.Rows(DataTableFiles.Rows.Count - 1)("PartB") = "Not Found"
                    End If

                End If
            Next
            DgvPanList.DataSource = DataTableFiles
            DgvPanList.Columns("FilePathA").IsVisible = False
            ' Only the file name and status columns stay visible. The paths stay in the table for
            ' merging.
            DgvPanList.Columns("FilePathB").IsVisible = False
            DgvPanList.Columns("FileName").Width = 400
        End If

    End Sub

    ''' <summary>
    ''' Always creates a new DataTable rather than altering the old one, so earlier rows and columns
    ''' are discarded and the grid must be rebound. isDSCOnly = True picks the signing layout.
    ''' </summary>
    Public Sub CreteColumns(Optional isDSCOnly As Boolean = False)
        If isDSCOnly = False Then
            DataTableFiles = New DataTable("FilesList")
            DataTableFiles.Columns.Add(New DataColumn("FilePathA", GetType(String)))
            DataTableFiles.Columns.Add(New DataColumn("FilePathB", GetType(String)))
            DataTableFiles.Columns.Add(New DataColumn("FileName", GetType(String)))
            DataTableFiles.Columns.Add(New DataColumn("PartA", GetType(String)))
            DataTableFiles.Columns.Add(New DataColumn("PartB", GetType(String)))
            ' A Boolean column, so the string "True" written by btnMerge_Click is stored as a
            ' Boolean.
            Dim dt As DataColumn = New DataColumn("Merged", GetType(Boolean))
            dt.ReadOnly = False
            DataTableFiles.Columns.Add(dt)
        Else
            DataTableFiles = New DataTable("FilesList")
            DataTableFiles.Columns.Add(New DataColumn("FilePathA", GetType(String)))
            DataTableFiles.Columns.Add(New DataColumn("FileName", GetType(String)))
            Dim dtDSC As DataColumn = New DataColumn("DSC", GetType(Boolean))
            dtDSC.ReadOnly = False
            DataTableFiles.Columns.Add(dtDSC)

        End If
    End Sub

    Private Sub frmMergeForm16_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call ChangeBackGroundImage(Me)
        DgvPanList.DataSource = Nothing
        DgvPanList.Columns.Clear()
        DataTableFiles.Clear()
        ' Starts in the merge layout with no rows, so Merge does nothing until files are picked.
        CreteColumns()
    End Sub
End Class
