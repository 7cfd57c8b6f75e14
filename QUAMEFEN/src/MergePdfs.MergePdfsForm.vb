' Concatenates the pages of several PDF files, in array order, into one output PDF with
' iTextSharp's PdfCopy; it writes to a sibling ".tmp" file and replaces the output only after
' every page has been copied.
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Namespace Global.MergePdfs

    ''' <summary>Joins PDF files (e.g. Form 16 Part A and Part B) into one file, in the order given.</summary>
    Public Class MergePdfsForm

        ''' <summary>
        ''' Returns False for a null or empty list. On any exception, such as an unreadable input or
        ''' a locked output, it deletes the temp file and returns False, leaving any earlier output
        ''' file untouched. For example, "a.pdf" with 2 pages and "b.pdf" with 3 give a 5-page
        ''' output with a's pages first.
        ''' </summary>
        Public Function MergePdfFiles(ByVal Files() As String, ByVal OutputFile As String) As Boolean
            If Files Is Nothing OrElse Files.Length = 0 Then Return False
            Dim tmpFile As String = OutputFile & ".tmp"
            Try
                Dim doc As New iTextSharp.text.Document()
                Using fs As New FileStream(tmpFile, FileMode.Create, FileAccess.Write)
                    Dim copy As New PdfCopy(doc, fs)
                    doc.Open()
                    For Each f As String In Files
                        Dim reader As New PdfReader(f)
                        For i As Integer = 1 To reader.NumberOfPages
                            copy.AddPage(copy.GetImportedPage(reader, i))
                        Next
                        ' Each reader is released from the copier and closed before the next file
                        ' opens, so only one source is held at a time.
                        copy.FreeReader(reader)
                        reader.Close()
                    Next
                    doc.Close()
                End Using
                If File.Exists(OutputFile) Then File.Delete(OutputFile)
                File.Move(tmpFile, OutputFile)
                Return True
            Catch ex As Exception
                If File.Exists(tmpFile) Then File.Delete(tmpFile)
                Return False
            End Try
        End Function

    End Class

End Namespace
