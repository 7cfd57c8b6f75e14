' Stands in for NSDL's File Validation Utility (TDS_FVU_STANDALONE.jar), the Java program that checks a TDS/TCS
' statement before it is filed; it cannot be had here. The program starts it as it starts the real one, with the
' arguments: statement .txt, .err, .fvu, "0", version, "1", CSI file, consolidated file. It reads the caret-
' delimited statement (FH, BH, CD, DD, SD records) and checks the plainest rules of its layout: each record's line
' number follows the one before, the file starts with its header, the TAN has the form AAAA99999A, the file
' header's batch count, each batch header's challan count and each challan's deductee count match the records
' that follow. A valid statement gives <form>.fvu (the statement as validated), the statistics report <form>.html
' and the Form 27A, 27A_<TAN>_<form>_<quarter>_<year>.pdf (form as the statement's folder names it); an invalid
' one gives <form>.err and the error report <form>err.html. The CSI file and the consolidated file are not read.
Module Program
    Private ReadOnly Kinds As New Dictionary(Of String, String) From {{"FH", "File Header"}, {"BH", "Batch Header"}, {"CD", "Challan Detail"}, {"DD", "Deductee Detail"}, {"SD", "Salary Detail"}}

    Function Main(ByVal args As String()) As Integer
        If args.Length < 3 Then
            Console.Error.WriteLine("TDS_FVU_STANDALONE <statement.txt> <statement.err> <statement.fvu> ...")
            Return 2
        End If
        ' Started through a Windows path ("...\FVU2026\TDS_FVU_STANDALONE.jar") Mono does not look beside it for the PDF library.
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, Function(sender, e) Beside(New Reflection.AssemblyName(e.Name).Name & ".dll")
        Dim input As String = Local(args(0)), errFile As String = Local(args(1)), fvuFile As String = Local(args(2))
        Dim folder As String = Path.GetDirectoryName(input)
        Dim form As String = Path.GetFileNameWithoutExtension(input)
        Dim records As List(Of String()) = File.ReadAllLines(input).Where(Function(l) l.Trim() <> "").Select(Function(l) l.Split("^"c)).ToList()
        Dim errors As New List(Of String())
        Dim fail = Sub(i As Integer, name As String, text As String) errors.Add({(i + 1).ToString(), If(i < records.Count, records(i)(1), "FH"), name, text})

        If records.Count = 0 OrElse records(0).Length < 9 OrElse records(0)(1) <> "FH" Then
            fail(0, "Record Type", "The file does not begin with a file header record")
        Else
            If Not Text.RegularExpressions.Regex.IsMatch(records(0)(7), "^[A-Z]{4}[0-9]{5}[A-Z]$") Then fail(0, "TAN of Deductor / Collector", "Invalid TAN")
            If Val(records(0)(8)) <> records.LongCount(Function(r) r(1) = "BH") Then fail(0, "Total No. of Batches", "Total No. of Batches does not match the batch header records")
        End If
        For i As Integer = 0 To records.Count - 1
            Dim r As String() = records(i)
            If r.Length < 2 OrElse Not Kinds.ContainsKey(r(1)) Then
                fail(i, "Record Type", "Invalid record type") : Continue For
            End If
            If r(0) <> (i + 1).ToString() Then fail(i, "Line Number", "Line number is not in sequence")
            If r(1) = "BH" AndAlso r.Length > 3 AndAlso Val(r(3)) <> Following(records, i, "CD", "BH") Then fail(i, "Count of Challan records", "Count of challan records does not match the challan detail records of the batch")
            If r(1) = "CD" AndAlso r.Length > 4 AndAlso Val(r(4)) <> Following(records, i, "DD", "CD", "BH") Then fail(i, "Count of Deductee / Party records", "Count of deductee records does not match the deductee detail records of the challan")
        Next

        Dim statement As String = If(records.Count > 0 AndAlso records(0).Length > 3 AndAlso records(0)(3) = "C", "Correction", "Regular")
        If errors.Count > 0 Then
            File.WriteAllLines(errFile, {"Line No^Record Type^Field Name^Error Description"}.Concat(errors.Select(Function(e) String.Join("^", e))))
            Dim rows = errors.Select(Function(e) "<tr><td class=c>" & e(0) & "</td><td class=c>" & If(Kinds.ContainsKey(e(1)), Kinds(e(1)), e(1)) & "</td><td class=c>" & statement & "</td><td class=c>" & e(2) & "</td><td class=c>" & e(0) & "</td><td class=c>-</td><td class=c>" & e(3) & "</td></tr>")
            WriteReport(Path.Combine(folder, form & "err.html"), "Error Report: " & Path.GetFileName(input),
                        "<tr><th>Line No</th><th>Record Type</th><th>Statement Type</th><th>Field Name</th><th>Record No</th><th>Detail No</th><th>Error Description</th></tr>" & String.Concat(rows))
            Return 0
        End If

        File.Copy(input, fvuFile, True)
        Dim bh As String() = records.First(Function(r) r(1) = "BH")
        Dim field = Function(i As Integer) If(i < bh.Length, bh(i), "")
        Dim facts As New List(Of String()) From {
            {New String() {"TAN", records(0)(7)}}, {New String() {"PAN", field(14)}}, {New String() {"Name of deductor / collector", field(18)}},
            {New String() {"Form No.", field(4)}}, {New String() {"Financial Year", field(16)}}, {New String() {"Quarter", field(17)}},
            {New String() {"Type of statement", statement}}, {New String() {"No. of challan records", records.Where(Function(r) r(1) = "CD").Count().ToString()}},
            {New String() {"No. of deductee / party records", records.Where(Function(r) r(1) = "DD").Count().ToString()}},
            {New String() {"No. of salary detail records", records.Where(Function(r) r(1) = "SD").Count().ToString()}}}
        WriteReport(Path.Combine(folder, form & ".html"), "Statistics Report: " & Path.GetFileName(input) & " is a valid file",
                    String.Concat(facts.Select(Function(f) "<tr><td class=c>" & f(0) & "</td><td class=c>" & f(1) & "</td></tr>")))
        Write27A(Path.Combine(folder, "27A_" & records(0)(7) & "_" & Path.GetFileName(folder) & "_" & field(17) & "_" & field(16) & ".pdf"), facts)
        Return 0
    End Function

    ' Records of the kind that follow record i, up to the next record of one of the kinds that end the group.
    Private Function Following(ByVal records As List(Of String()), ByVal i As Integer, ByVal kind As String, ByVal ParamArray until As String()) As Integer
        Dim n As Integer = 0
        For j As Integer = i + 1 To records.Count - 1
            If until.Contains(records(j)(1)) Then Exit For
            If records(j)(1) = kind Then n += 1
        Next
        Return n
    End Function

    Private Function Beside(ByVal file As String) As Reflection.Assembly
        Dim p As String = Path.Combine(Path.GetDirectoryName(Local(Reflection.Assembly.GetEntryAssembly().Location)), file)
        Return If(IO.File.Exists(p), Reflection.Assembly.LoadFrom(p), Nothing)
    End Function

    ' The program names its folders as Windows does ("C:\Return\..."); here the same path in the "/" form.
    Private Function Local(ByVal p As String) As String
        Return If(Path.DirectorySeparatorChar = "/"c, p.Replace("\"c, "/"c), p)
    End Function

    Private Sub WriteReport(ByVal file As String, ByVal title As String, ByVal rows As String)
        IO.File.WriteAllText(file, "<html><head><title>" & title & "</title><style>td.c{border:1px solid #888;padding:2px 6px}</style></head><body><h3>" & title & "</h3><table>" & rows & "</table></body></html>")
    End Sub

    Private Sub Write27A(ByVal file As String, ByVal facts As List(Of String()))
        Dim doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4, 36, 36, 36, 36)
        Using fs As New FileStream(file, FileMode.Create, FileAccess.Write)
            iTextSharp.text.pdf.PdfWriter.GetInstance(doc, fs)
            doc.Open()
            doc.Add(New iTextSharp.text.Paragraph("FORM No. 27A - Control chart of TDS / TCS statement", iTextSharp.text.FontFactory.GetFont(iTextSharp.text.FontFactory.HELVETICA_BOLD, 13)))
            Dim grid As New iTextSharp.text.pdf.PdfPTable(2) With {.WidthPercentage = 100, .SpacingBefore = 10}
            For Each f As String() In facts
                grid.AddCell(f(0)) : grid.AddCell(f(1))
            Next
            doc.Add(grid)
            doc.Close()
        End Using
    End Sub
End Module
