' Shows an import error list in a rich text box and lets the user print it or save it as a text
' file. ShowRichTextBox picks a fixed log file by import kind and loads it. Printing walks through
' the box text across PrintPage calls, with bw holding the character offset reached so far and
' PrintDone stopping further pages once the end is drawn. Option Compare Text makes the
' import-kind comparisons ignore case.
Option Compare Text

Public Class frmImportExcelErrorList

    Private PrintDone As Boolean = False
    ''' <summary>
    ''' Default name offered by the save dialog; after a save it keeps the chosen path, so the next
    ''' save starts there.
    ''' </summary>
    Dim FileName As String = "Import OutPut File"
    ''' <summary>
    ''' Count of characters already printed in the current job; it goes back to 0 after the last
    ''' page.
    ''' </summary>
    Dim bw As Integer

    Private Sub ImportExcelErrorList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.Width = 931
        Me.Height = 750
    End Sub

    ''' <summary>
    ''' A name matching no branch leaves the box as it is; if the chosen file cannot be loaded,
    ''' LoadFile throws to the caller.
    ''' </summary>
    Public Sub ShowRichTextBox(ByVal ImportFileName As String)
        If ImportFileName = "Transaction" Then
            RichTextBox1.LoadFile("C:/TransactionErrorList.txt", RichTextBoxStreamType.PlainText)
        ElseIf ImportFileName = "Organization" Then
            RichTextBox1.LoadFile("C:/OrganizationErrorList.txt", RichTextBoxStreamType.PlainText)
        ElseIf ImportFileName = "Deductee" Then
            RichTextBox1.LoadFile("C:/DeducteeErrorList.txt", RichTextBoxStreamType.PlainText)
        ElseIf ImportFileName = "Old_application" Then
            RichTextBox1.LoadFile(My.Application.Info.DirectoryPath & "\Errorlog\Importerrorlog.txt", RichTextBoxStreamType.PlainText)
        End If
    End Sub

    Private Sub TlsBtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsBtnPrint.Click
        Try
            If Me.PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' Clearing the flag lets a new job print after an earlier job set it on its last
                ' page.
                PrintDone = False
                If Not PrintDone Then
                    Me.PrintDocument1.Print()
                End If
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Once the last page is drawn, later PrintPage calls in the same job draw nothing.
        If PrintDone = True Then Exit Sub
        ' Setup Font
        Dim printFont As Font = New System.Drawing.Font("Arial", 10)
        Dim pHght As Integer
        Dim pWdth As Integer
        Dim pX As Integer
        Dim pY As Integer
        With PrintDocument1.DefaultPageSettings
            ' determine printable area
            pHght = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            pWdth = .PaperSize.Width - .Margins.Left - .Margins.Right
            pX = .Margins.Left
            pY = .Margins.Top
        End With
        ' In landscape the page's width and height swap, so the printable area swaps with them.
        If PrintDocument1.DefaultPageSettings.Landscape Then
            Dim z As Integer = pHght
            pHght = pWdth
            pWdth = z
        End If
        ' determine total line available on each print page
        Dim printLines As Integer = pHght / printFont.Height
        Dim PrintArea As New System.Drawing.RectangleF(pX, pY, pWdth, pHght)
        Dim sf As New System.Drawing.StringFormat(Drawing.StringFormatFlags.LineLimit)
        Dim charsfitted As Integer
        Dim linesFilled As Integer

        ' With LineLimit, MeasureString counts only the characters on whole lines that fit the
        ' area. Mid is 1-based, so bw + 1 is the first unprinted character. For example, with 5000
        ' characters and 3200 fitting on page one, bw becomes 3200, and page two starts at
        ' character 3201.
        e.Graphics.MeasureString(Mid(RichTextBox1.Text, bw + 1), printFont, New System.Drawing.SizeF(pWdth, pHght), sf, charsfitted, linesFilled)
        e.Graphics.DrawString(Mid(RichTextBox1.Text, bw + 1), printFont, System.Drawing.Brushes.Black, PrintArea, sf)
        printFont.Dispose()
        sf.Dispose()
        bw = bw + charsfitted
        ' Requiring charsfitted > 0 ends the job if nothing fits, instead of requesting pages that
        ' never advance.
        e.HasMorePages = charsfitted > 0 AndAlso bw < RichTextBox1.Text.Length
        PrintDone = Not e.HasMorePages
        If e.HasMorePages Then
            Exit Sub
        Else
            e.HasMorePages = False

            ' Resetting the offset makes the next print start from the top of the text.
            bw = 0
        End If
    End Sub

    Private Sub TlsNewDed_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles TlsNewDed.Click
        Dim sw As System.IO.StreamWriter = Nothing
        Try
            With SaveFileDialog1
                .FileName = FileName
                .Filter = "Text files (*.txt)|*.txt|All files|*.*"
                If .ShowDialog = DialogResult.OK Then
                    FileName = .FileName
                    ' Writes the box text as plain text; an existing file is overwritten.
                    RichTextBox1.SaveFile(FileName, RichTextBoxStreamType.PlainText)
                End If
            End With
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Finally
            If sw IsNot Nothing Then sw.Close()
        End Try
    End Sub
End Class
