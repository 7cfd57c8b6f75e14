' Stands in for the Crystal Reports renderer: lays a report out as a listing (name, record selection,
' formula fields, subreports, then the rows and columns of its data) and writes it as PDF, Excel
' (SpreadsheetML), Word (RTF), text for the viewer, or pages for a printer.

Namespace CrystalDecisions.CrystalReports.Engine

    Friend Module ReportOutput

        ''' <summary>The report or one of its subreports: a title, name/value pairs and the selected rows of each table.</summary>
        Friend Class Part
            Public Title As String
            Public Fields As New List(Of String())
            Public Tables As New List(Of DataTable)
        End Class

        Friend Function Parts(ByVal r As ReportDocument) As List(Of Part)
            Dim list As New List(Of Part)
            AddPart(list, r, "Report: " & r.ReportName)
            For Each s As ReportDocument In r.Subreports.Reports
                AddPart(list, s, "Subreport: " & s.ReportName)
            Next
            Return list
        End Function

        Private Sub AddPart(ByVal list As List(Of Part), ByVal r As ReportDocument, ByVal title As String)
            ' Crystal leaves suppressed sections out of the output, but this stub never reads
            ' EnableSuppress, so nothing is hidden.
            Dim p As New Part With {.Title = title}
            If r.RecordSelectionFormula <> "" Then p.Fields.Add({"Record selection", r.RecordSelectionFormula})
            If r.LogonUser <> "" Then p.Fields.Add({"Database user", r.LogonUser})
            For Each f As FormulaFieldDefinition In r.DataDefinition.FormulaFields.Fields
                ' Crystal evaluates each formula, but this stub shows only the formula's text,
                ' unquoted when it is a single literal.
                p.Fields.Add({f.Name, f.Shown})
            Next
            If r.Data IsNot Nothing Then
                For Each t As DataTable In r.Data.Tables
                    Dim c As DataTable = t.Clone()
                    ' Crystal applies the full selection formula, but this stub keeps every row of
                    ' a table when the formula can't be read as a row filter on that table.
                    For Each row As DataRow In r.SelectedRows(t)
                        c.ImportRow(row)
                    Next
                    p.Tables.Add(c)
                Next
            End If
            list.Add(p)
        End Sub

        Friend Function CellText(ByVal v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If TypeOf v Is Date Then
                Dim d As Date = CDate(v)
                Return If(d.TimeOfDay = TimeSpan.Zero, d.ToString("dd/MM/yyyy"), d.ToString("dd/MM/yyyy HH:mm:ss"))
            End If
            Return Convert.ToString(v)
        End Function

        Private Function TableTitle(ByVal t As DataTable) As String
            Return "Table: " & t.TableName & " (" & t.Rows.Count & " rows)"
        End Function

        ''' <summary>The listing as lines of text, columns padded to their widest cell.</summary>
        Friend Function Lines(ByVal r As ReportDocument) As List(Of String)
            Dim out As New List(Of String)
            For Each p As Part In Parts(r)
                out.Add(p.Title)
                For Each f As String() In p.Fields
                    out.Add("  " & f(0) & ": " & f(1))
                Next
                For Each t As DataTable In p.Tables
                    out.Add(TableTitle(t))
                    Dim w(t.Columns.Count - 1) As Integer
                    For c As Integer = 0 To t.Columns.Count - 1
                        w(c) = t.Columns(c).ColumnName.Length
                        For Each row As DataRow In t.Rows
                            w(c) = Math.Max(w(c), CellText(row(c)).Length)
                        Next
                    Next
                    out.Add("  " & String.Join(" | ", t.Columns.Cast(Of DataColumn).Select(Function(col, c) col.ColumnName.PadRight(w(c)))))
                    For Each row As DataRow In t.Rows
                        out.Add("  " & String.Join(" | ", Enumerable.Range(0, t.Columns.Count).Select(Function(c) CellText(row(c)).PadRight(w(c)))))
                    Next
                Next
                If p.Tables.Count = 0 AndAlso p.Title.StartsWith("Report") Then out.Add("  (no data source set)")
                out.Add("")
            Next
            Return out
        End Function

        Friend Sub WritePdf(ByVal r As ReportDocument, ByVal fileName As String)
            ' Crystal draws the report's designed layout into the PDF, but this stub writes only a
            ' listing of the title, fields and selected rows.
            Dim doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4.Rotate(), 28, 28, 28, 28)
            Dim head = iTextSharp.text.FontFactory.GetFont(iTextSharp.text.FontFactory.HELVETICA_BOLD, 13)
            Dim bold = iTextSharp.text.FontFactory.GetFont(iTextSharp.text.FontFactory.HELVETICA_BOLD, 8)
            Dim body = iTextSharp.text.FontFactory.GetFont(iTextSharp.text.FontFactory.HELVETICA, 8)
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                iTextSharp.text.pdf.PdfWriter.GetInstance(doc, fs)
                doc.AddTitle(r.ReportName)
                doc.Open()
                For Each p As Part In Parts(r)
                    doc.Add(New iTextSharp.text.Paragraph(p.Title, head))
                    For Each f As String() In p.Fields
                        doc.Add(New iTextSharp.text.Paragraph(f(0) & ": " & f(1), body))
                    Next
                    For Each t As DataTable In p.Tables
                        doc.Add(New iTextSharp.text.Paragraph(TableTitle(t), bold) With {.SpacingBefore = 6})
                        If t.Columns.Count <= 10 Then
                            ' A grid, headed by the column names.
                            Dim g As New iTextSharp.text.pdf.PdfPTable(Math.Max(1, t.Columns.Count)) With {.WidthPercentage = 100, .HeaderRows = 1}
                            For Each col As DataColumn In t.Columns
                                g.AddCell(New iTextSharp.text.Phrase(col.ColumnName, bold))
                            Next
                            For Each row As DataRow In t.Rows
                                For Each v As Object In row.ItemArray
                                    g.AddCell(New iTextSharp.text.Phrase(CellText(v), body))
                                Next
                            Next
                            If t.Columns.Count > 0 Then doc.Add(g)
                        Else
                            ' Too many columns for a page's width: one block of column=value per row.
                            Dim n As Integer = 0
                            For Each row As DataRow In t.Rows
                                n += 1
                                doc.Add(New iTextSharp.text.Paragraph("Row " & n & ": " & String.Join("; ", t.Columns.Cast(Of DataColumn).Select(Function(col) col.ColumnName & "=" & CellText(row(col)))), body))
                            Next
                        End If
                    Next
                Next
                doc.Close()
            End Using
        End Sub

        ''' <summary>Excel 2003 XML workbook: a sheet with the report's name and fields, then one sheet per table.</summary>
        Friend Sub WriteExcel(ByVal r As ReportDocument, ByVal fileName As String)
            ' Crystal's Excel export writes a binary .xls workbook, but this stub writes an Excel
            ' 2003 XML workbook whatever the file's extension.
            Dim ss As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
            Dim isNum = Function(v As Object) v IsNot Nothing AndAlso Type.GetTypeCode(v.GetType) >= TypeCode.SByte AndAlso Type.GetTypeCode(v.GetType) <= TypeCode.Decimal
            Dim rowOf = Function(cells As IEnumerable(Of Object)) New XElement(ss + "Row", cells.Select(Function(v) New XElement(ss + "Cell",
                New XElement(ss + "Data", New XAttribute(ss + "Type", If(isNum(v), "Number", "String")),
                             If(isNum(v), Convert.ToString(v, Globalization.CultureInfo.InvariantCulture), CellText(v))))))
            Dim sheets As New List(Of XElement)
            Dim names As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Dim sheet = Function(name As String, rows As IEnumerable(Of XElement))
                            name = System.Text.RegularExpressions.Regex.Replace(name, "[\[\]:*?/\\]", "_")
                            If name.Length > 28 Then name = name.Substring(0, 28)
                            Dim u As String = name, i As Integer = 1
                            While Not names.Add(u)
                                i += 1 : u = name & i
                            End While
                            Return New XElement(ss + "Worksheet", New XAttribute(ss + "Name", u), New XElement(ss + "Table", rows))
                        End Function
            Dim head As New List(Of XElement)
            Dim all = Parts(r)
            For Each p As Part In all
                head.Add(rowOf({p.Title}))
                head.AddRange(p.Fields.Select(Function(f) rowOf(f)))
                For Each t As DataTable In p.Tables
                    head.Add(rowOf({TableTitle(t)}))
                Next
            Next
            sheets.Add(sheet("Report", head))
            For Each p As Part In all
                For Each t As DataTable In p.Tables
                    Dim rows As New List(Of XElement) From {rowOf(t.Columns.Cast(Of DataColumn).Select(Function(c) CObj(c.ColumnName)))}
                    rows.AddRange(t.Rows.Cast(Of DataRow).Select(Function(row) rowOf(row.ItemArray)))
                    sheets.Add(sheet(t.TableName, rows))
                Next
            Next
            Dim wb As New XDocument(New XProcessingInstruction("mso-application", "progid=""Excel.Sheet"""),
                                    New XElement(ss + "Workbook", New XAttribute(XNamespace.Xmlns + "ss", ss.NamespaceName), New XAttribute("xmlns", ss.NamespaceName), sheets))
            wb.Save(fileName)
        End Sub

        Private Function Rtf(ByVal s As String) As String
            Dim b As New StringBuilder
            For Each ch As Char In s
                Select Case ch
                    Case "\"c, "{"c, "}"c : b.Append("\"c).Append(ch)
                    Case vbLf(0) : b.Append("\line ")
                    Case vbCr(0)
                    Case Else
                        If AscW(ch) > 127 Then b.Append("\u" & AscW(ch).ToString & "?") Else b.Append(ch)
                End Select
            Next
            Return b.ToString
        End Function

        ''' <summary>Word document as RTF: headings, field lines and each table as a Word table.</summary>
        Friend Sub WriteRtf(ByVal r As ReportDocument, ByVal fileName As String)
            ' Crystal's Word export writes a .doc file, but this stub writes RTF text.
            Dim b As New StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\landscape\paperw16838\paperh11906\margl720\margr720\fs18" & vbCrLf)
            Dim rowRtf = Sub(cells As IEnumerable(Of String), width As Integer)
                             Dim cs = cells.ToList
                             b.Append("\trowd")
                             For i As Integer = 1 To cs.Count
                                 b.Append("\cellx" & (i * width).ToString)
                             Next
                             b.Append(String.Concat(cs.Select(Function(c) "\intbl " & Rtf(c) & "\cell "))).Append("\row" & vbCrLf)
                         End Sub
            For Each p As Part In Parts(r)
                b.Append("{\b\fs26 " & Rtf(p.Title) & "}\par" & vbCrLf)
                For Each f As String() In p.Fields
                    b.Append(Rtf(f(0) & ": " & f(1)) & "\par" & vbCrLf)
                Next
                For Each t As DataTable In p.Tables
                    b.Append("{\b " & Rtf(TableTitle(t)) & "}\par" & vbCrLf)
                    If t.Columns.Count = 0 Then Continue For
                    Dim w As Integer = 15398 \ t.Columns.Count
                    rowRtf(t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName), w)
                    For Each row As DataRow In t.Rows
                        rowRtf(row.ItemArray.Select(Function(v) CellText(v)), w)
                    Next
                    b.Append("\pard\par" & vbCrLf)
                Next
            Next
            b.Append("}")
            File.WriteAllText(fileName, b.ToString, Encoding.ASCII)
        End Sub

        ''' <summary>Prints the listing on the printer the user picks.</summary>
        Friend Sub Print(ByVal r As ReportDocument, ByVal owner As IWin32Window)
            Dim ls As List(Of String) = Lines(r)
            Dim i As Integer = 0
            Using pd As New System.Drawing.Printing.PrintDocument With {.DocumentName = r.ReportName}
                Using dlg As New PrintDialog With {.Document = pd, .UseEXDialog = True}
                    If dlg.ShowDialog(owner) <> DialogResult.OK Then Return
                End Using
                Using f As New Font(FontFamily.GenericMonospace, 8)
                    AddHandler pd.PrintPage,
                        Sub(s, e)
                            Dim y As Single = e.MarginBounds.Top
                            Dim h As Single = f.GetHeight(e.Graphics)
                            While i < ls.Count AndAlso y + h <= e.MarginBounds.Bottom
                                e.Graphics.DrawString(ls(i), f, Brushes.Black, e.MarginBounds.Left, y)
                                y += h : i += 1
                            End While
                            e.HasMorePages = i < ls.Count
                        End Sub
                    pd.Print()
                End Using
            End Using
        End Sub

    End Module

End Namespace
