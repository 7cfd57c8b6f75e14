' Stands in for Microsoft Excel automation (the COM server behind CreateObject("Excel.Application")):
' the members the program calls late-bound (Workbooks.Add/Open, Worksheets/Sheets, Cells, Range, Columns,
' Rows, Value, NumberFormat, Font.Bold, SaveAs, Quit ...). Workbooks live in memory; Open and SaveAs read and
' write .xls/.xlsx files through NPOI, and .csv as text.
Imports NPOI.SS.UserModel

Namespace ExcelStandIn

    <System.Runtime.InteropServices.ProgId("Excel.Application")>
    Public Class Application
        Public Property Visible As Boolean
        ''' <summary>
        ''' These are only stored. No window opens and no prompt is ever shown, so files are
        ''' overwritten and unsaved books are dropped without asking, unlike Excel with alerts on.
        ''' </summary>
        Public Property DisplayAlerts As Boolean = True
        Public Property ScreenUpdating As Boolean = True
        Public Property SheetsInNewWorkbook As Integer = 1
        ' Excel 2016's version number, which the program reads to see that Excel is installed.
        Public ReadOnly Property Version As String = "16.0"
        Public ReadOnly Property Workbooks As New Workbooks(Me)
        Friend Active As Workbook

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return Active
            End Get
        End Property
        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return If(Active Is Nothing, Nothing, Active.ActiveSheet)
            End Get
        End Property
        Public ReadOnly Property ActiveCell As Range
            Get
                Return If(ActiveSheet Is Nothing, Nothing, ActiveSheet.Cells(1, 1))
            End Get
        End Property
        Public ReadOnly Property Worksheets(Optional index As Object = Nothing) As Object
            Get
                Return Active.Worksheets(index)
            End Get
        End Property
        Public ReadOnly Property Sheets(Optional index As Object = Nothing) As Object
            Get
                Return Active.Worksheets(index)
            End Get
        End Property
        Public Property Cells(Optional row As Object = Nothing, Optional column As Object = Nothing) As Object
            Get
                Return ActiveSheet.Cells(row, column)
            End Get
            Set(value As Object)
                ActiveSheet.Cells(row, column) = value
            End Set
        End Property
        Public Property Range(cell1 As Object, Optional cell2 As Object = Nothing) As Object
            Get
                Return ActiveSheet.Range(cell1, cell2)
            End Get
            Set(value As Object)
                ActiveSheet.Range(cell1, cell2) = value
            End Set
        End Property
        Public ReadOnly Property Columns(Optional index As Object = Nothing) As Range
            Get
                Return ActiveSheet.Columns(index)
            End Get
        End Property
        Public ReadOnly Property Rows(Optional index As Object = Nothing) As Range
            Get
                Return ActiveSheet.Rows(index)
            End Get
        End Property
        ''' <summary>Closes every workbook without saving.</summary>
        Public Sub Quit()
            Workbooks.Close()
        End Sub
    End Class

    Public Class Workbooks
        Implements IEnumerable
        Private ReadOnly _app As Application
        Private ReadOnly _books As New List(Of Workbook)
        Friend Sub New(app As Application)
            _app = app
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _books.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Object) As Workbook
            Get
                If TypeOf index Is String Then Return _books.First(Function(b) String.Equals(b.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                Return _books(CInt(index) - 1)
            End Get
        End Property
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            ' A template is loaded as the file itself and keeps its name and FullName, so Save
            ' writes back over the template; Excel opens a new unsaved copy named after it.
            Dim wb As Workbook = If(Template Is Nothing, New Workbook(_app, "Book" & (_books.Count + 1), _app.SheetsInNewWorkbook), Workbook.Load(_app, CStr(Template)))
            Return Track(wb)
        End Function
        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing,
                             Optional Format As Object = Nothing, Optional Password As Object = Nothing) As Workbook
            ' UpdateLinks, ReadOnly, Format and Password are ignored here, while Excel honours
            ' them.
            Return Track(Workbook.Load(_app, Filename))
        End Function
        Private Function Track(wb As Workbook) As Workbook
            _books.Add(wb)
            _app.Active = wb
            Return wb
        End Function
        Friend Sub Remove(wb As Workbook)
            _books.Remove(wb)
            If _app.Active Is wb Then _app.Active = _books.LastOrDefault()
        End Sub
        Public Sub Close()
            For Each wb In _books.ToList()
                wb.Close(False)
            Next
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _books.GetEnumerator()
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property Application As Application
        Public Property Name As String
        Public Property FullName As String = ""
        Friend ReadOnly List As New List(Of Worksheet)
        Friend ActiveIndex As Integer
        Public ReadOnly Property Sheets As New Sheets(Me)

        Friend Sub New(app As Application, name As String, sheetCount As Integer)
            Application = app
            Me.Name = name
            For i As Integer = 1 To Math.Max(1, sheetCount)
                List.Add(New Worksheet(Me, "Sheet" & i))
            Next
        End Sub

        Public ReadOnly Property Worksheets(Optional index As Object = Nothing) As Object
            Get
                Return If(index Is Nothing, CObj(Sheets), Sheets(index))
            End Get
        End Property
        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return List(Math.Min(ActiveIndex, List.Count - 1))
            End Get
        End Property

        ''' <summary>Reads a workbook file: .xls/.xlsx through NPOI, anything else as comma-separated text.</summary>
        Friend Shared Function Load(app As Application, path As String) As Workbook
            path = FixPath(path)
            If Not IO.File.Exists(path) Then Throw New IO.FileNotFoundException("'" & path & "' could not be found.", path)
            Dim wb As New Workbook(app, IO.Path.GetFileName(path), 0) With {.FullName = path}
            wb.List.Clear()
            ' Any extension beginning with .xls goes to NPOI. Only cached values, the text format
            ' and bold survive, so formulas, other number formats and widths are lost, which Excel
            ' keeps.
            If IO.Path.GetExtension(path).ToLower().StartsWith(".xls") Then
                Using fs As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                    Dim book As IWorkbook = WorkbookFactory.Create(fs)
                    For s As Integer = 0 To book.NumberOfSheets - 1
                        Dim sh As ISheet = book.GetSheetAt(s)
                        Dim ws As New Worksheet(wb, sh.SheetName)
                        wb.List.Add(ws)
                        For Each r As IRow In sh
                            For Each c As ICell In r.Cells
                                Dim v As Object = CellValue(c, c.CellType)
                                If v IsNot Nothing Then ws.Cell(r.RowNum + 1, c.ColumnIndex + 1, True).Value = v
                                If c.CellStyle Is Nothing Then Continue For
                                If c.CellStyle.GetDataFormatString() = "@" Then ws.Cell(r.RowNum + 1, c.ColumnIndex + 1, True).NumberFormat = "@"
                                If c.CellStyle.GetFont(book).IsBold Then ws.Cell(r.RowNum + 1, c.ColumnIndex + 1, True).Bold = True
                            Next
                        Next
                    Next
                End Using
            Else
                Dim ws As New Worksheet(wb, IO.Path.GetFileNameWithoutExtension(path))
                wb.List.Add(ws)
                ' Text is split at every comma, so a quoted field holding a comma spans two cells
                ' and doubled quotes stay doubled, unlike Excel's CSV import.
                Dim lines = IO.File.ReadAllLines(path)
                For r As Integer = 0 To lines.Length - 1
                    Dim parts = lines(r).Split(","c)
                    For c As Integer = 0 To parts.Length - 1
                        If parts(c) <> "" Then ws.Cells(r + 1, c + 1).Value = parts(c).Trim(""""c)
                    Next
                Next
            End If
            If wb.List.Count = 0 Then wb.List.Add(New Worksheet(wb, "Sheet1"))
            Return wb
        End Function

        Private Shared Function CellValue(c As ICell, t As CellType) As Object
            Select Case t
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(c) Then Return c.DateCellValue
                    Return c.NumericCellValue
                Case CellType.String
                    Return If(c.StringCellValue = "", Nothing, c.StringCellValue)
                Case CellType.Boolean
                    Return c.BooleanCellValue
                Case CellType.Formula
                    Return CellValue(c, c.CachedFormulaResultType)
            End Select
            Return Nothing
        End Function

        Friend Shared Function FixPath(path As String) As String
            Return If(IO.Path.DirectorySeparatorChar = "/"c, path.Replace("\"c, "/"c), path)
        End Function

        ''' <summary>
        ''' Writes the workbook. FileFormat -4143 (xlWorkbookNormal) and 56 (xlExcel8) give .xls, 51 gives .xlsx,
        ''' 6 (xlCSV) gives text; without a format the file name's extension decides.
        ''' </summary>
        Public Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing,
                          Optional WriteResPassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing, Optional CreateBackup As Object = Nothing,
                          Optional AccessMode As Object = Nothing, Optional ConflictResolution As Object = Nothing, Optional AddToMru As Object = Nothing,
                          Optional TextCodepage As Object = Nothing, Optional TextVisualLayout As Object = Nothing, Optional Local As Object = Nothing)
            Dim path As String = FixPath(If(Filename Is Nothing, FullName, CStr(Filename)))
            ' With FileFormat 6 and no extension, .xls is still appended to the text file's name,
            ' where Excel adds .csv.
            If IO.Path.GetExtension(path) = "" Then path &= If(FileFormat IsNot Nothing AndAlso CInt(FileFormat) = 51, ".xlsx", ".xls")
            Dim fmt As Integer = If(FileFormat Is Nothing, 0, CInt(FileFormat))
            Dim ext As String = IO.Path.GetExtension(path).ToLower()
            If fmt = 6 OrElse (fmt = 0 AndAlso ext = ".csv") Then
                IO.File.WriteAllLines(path, ActiveSheet.CsvLines())
            Else
                Dim book As IWorkbook = If(fmt = 51 OrElse (fmt = 0 AndAlso ext = ".xlsx"), CType(New NPOI.XSSF.UserModel.XSSFWorkbook(), IWorkbook), New NPOI.HSSF.UserModel.HSSFWorkbook())
                For Each ws In List
                    ws.WriteTo(book)
                Next
                Using fs As New IO.FileStream(path, IO.FileMode.Create, IO.FileAccess.Write)
                    book.Write(fs)
                End Using
            End If
            FullName = path
            Name = IO.Path.GetFileName(path)
        End Sub
        Public Sub Save()
            SaveAs(FullName)
        End Sub
        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing)
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then SaveAs(If(Filename, FullName))
            Application.Workbooks.Remove(Me)
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable
        Private ReadOnly _wb As Workbook
        Friend Sub New(wb As Workbook)
            _wb = wb
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _wb.List.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Object) As Worksheet
            Get
                If TypeOf index Is String Then
                    Dim ws = _wb.List.FirstOrDefault(Function(s) String.Equals(s.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                    If ws Is Nothing Then Throw New ArgumentException("Subscript out of range: no sheet '" & CStr(index) & "'.")
                    Return ws
                End If
                Return _wb.List(CInt(index) - 1)
            End Get
        End Property
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Worksheet
            ' Count and Type are ignored, so exactly one sheet is added. With neither Before nor
            ' After it goes first, while Excel inserts before the active sheet, and its name may
            ' repeat a taken one, which Excel avoids.
            Dim ws As New Worksheet(_wb, "Sheet" & (_wb.List.Count + 1))
            Dim at As Integer = If(After IsNot Nothing, _wb.List.IndexOf(CType(After, Worksheet)) + 1, If(Before IsNot Nothing, _wb.List.IndexOf(CType(Before, Worksheet)), 0))
            _wb.List.Insert(at, ws)
            _wb.ActiveIndex = at
            Return ws
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _wb.List.GetEnumerator()
        End Function
    End Class

    Friend Class CellData
        Public Value As Object
        Public NumberFormat As String = "General"
        Public Bold As Boolean
    End Class

    Public Class Worksheet
        ''' <summary>
        ''' These are the .xls grid limits, so whole-column ranges and row or column counts stop at
        ''' 65536 rows and 256 columns, against 1048576 by 16384 in Excel's .xlsx sheets.
        ''' </summary>
        Friend Const MaxRows As Integer = 65536, MaxCols As Integer = 256
        Private ReadOnly _cells As New Dictionary(Of Long, CellData)
        Friend ReadOnly ColFormat As New Dictionary(Of Integer, String)
        Public ReadOnly Property Parent As Workbook
        Public Property Name As String
        Public Property Visible As Object = True

        Friend Sub New(wb As Workbook, name As String)
            Parent = wb
            Me.Name = name
        End Sub
        Public ReadOnly Property Application As Application
            Get
                Return Parent.Application
            End Get
        End Property
        Public ReadOnly Property Index As Integer
            Get
                Return Parent.List.IndexOf(Me) + 1
            End Get
        End Property

        Friend Function Cell(row As Integer, col As Integer, create As Boolean) As CellData
            Dim key As Long = CLng(row) * 16384 + col
            Dim c As CellData = Nothing
            If Not _cells.TryGetValue(key, c) AndAlso create Then
                c = New CellData()
                Dim f As String = Nothing
                If ColFormat.TryGetValue(col, f) Then c.NumberFormat = f
                _cells(key) = c
            End If
            Return c
        End Function
        Friend ReadOnly Property Used As IEnumerable(Of KeyValuePair(Of Long, CellData))
            Get
                Return _cells
            End Get
        End Property
        Friend Sub Clear(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            For Each k In _cells.Keys.Where(Function(x) x \ 16384 >= r1 AndAlso x \ 16384 <= r2 AndAlso x Mod 16384 >= c1 AndAlso x Mod 16384 <= c2).ToList()
                _cells.Remove(k)
            Next
        End Sub

        Public Sub [Select](Optional Replace As Object = Nothing)
            Activate()
        End Sub
        Public Sub Activate()
            Parent.ActiveIndex = Parent.List.IndexOf(Me)
            Parent.Application.Active = Parent
        End Sub
        Public Sub Delete()
            ' Removing the only sheet is allowed here and leaves the book empty; Excel raises an
            ' error, as a workbook must keep one visible sheet.
            Parent.List.Remove(Me)
            Parent.ActiveIndex = 0
        End Sub
        ''' <summary>
        ''' Protection is not recorded, so cells can still be written afterwards; Excel rejects
        ''' changes to locked cells of a protected sheet.
        ''' </summary>
        Public Sub Protect(Optional Password As Object = Nothing, Optional DrawingObjects As Object = Nothing, Optional Contents As Object = Nothing)
        End Sub
        Public Sub Unprotect(Optional Password As Object = Nothing)
        End Sub
        Public Sub SaveAs(Filename As String, Optional FileFormat As Object = Nothing)
            Parent.SaveAs(Filename, FileFormat)
        End Sub

        Public Property Cells(Optional row As Object = Nothing, Optional column As Object = Nothing) As Object
            Get
                If row Is Nothing Then Return New ExcelStandIn.Range(Me, 1, 1, MaxRows, MaxCols)
                Dim c As Integer = If(TypeOf column Is String, ExcelStandIn.Range.ColumnNumber(CStr(column)), CInt(column))
                Return New ExcelStandIn.Range(Me, CInt(row), c, CInt(row), c)
            End Get
            Set(value As Object)
                CType(Cells(row, column), ExcelStandIn.Range).Value = value
            End Set
        End Property
        Public Property Range(cell1 As Object, Optional cell2 As Object = Nothing) As Object
            Get
                Dim a As Range = If(TypeOf cell1 Is Range, CType(cell1, Range), ExcelStandIn.Range.Parse(Me, CStr(cell1)))
                If cell2 Is Nothing Then Return a
                Dim b As Range = If(TypeOf cell2 Is Range, CType(cell2, Range), ExcelStandIn.Range.Parse(Me, CStr(cell2)))
                Return New ExcelStandIn.Range(Me, Math.Min(a.R1, b.R1), Math.Min(a.C1, b.C1), Math.Max(a.R2, b.R2), Math.Max(a.C2, b.C2))
            End Get
            Set(value As Object)
                CType(Range(cell1, cell2), ExcelStandIn.Range).Value = value
            End Set
        End Property
        Public ReadOnly Property Columns(Optional index As Object = Nothing) As Range
            Get
                Return CType(Cells(), ExcelStandIn.Range).Columns(index)
            End Get
        End Property
        Public ReadOnly Property Rows(Optional index As Object = Nothing) As Range
            Get
                Return CType(Cells(), ExcelStandIn.Range).Rows(index)
            End Get
        End Property
        Public ReadOnly Property UsedRange As Range
            Get
                If Not _cells.Any() Then Return New ExcelStandIn.Range(Me, 1, 1, 1, 1)
                Return New ExcelStandIn.Range(Me, CInt(_cells.Keys.Min(Function(k) k \ 16384)), CInt(_cells.Keys.Min(Function(k) k Mod 16384)),
                                 CInt(_cells.Keys.Max(Function(k) k \ 16384)), CInt(_cells.Keys.Max(Function(k) k Mod 16384)))
            End Get
        End Property

        Friend Function CsvLines() As IEnumerable(Of String)
            Dim u = UsedRange
            Return Enumerable.Range(1, u.R2).Select(Function(r) String.Join(",", Enumerable.Range(1, u.C2).Select(
                Function(c)
                    Dim t As String = New ExcelStandIn.Range(Me, r, c, r, c).Text
                    Return If(t.Contains(",") OrElse t.Contains(""""), """" & t.Replace("""", """""") & """", t)
                End Function)))
        End Function

        ''' <summary>Copies the sheet's cells, with their formats and bold fonts, into an NPOI workbook.</summary>
        Friend Sub WriteTo(book As IWorkbook)
            Dim sh As ISheet = book.CreateSheet(Name)
            Dim styles As New Dictionary(Of String, ICellStyle)
            For Each kv In _cells
                Dim d As CellData = kv.Value
                If d.Value Is Nothing AndAlso Not d.Bold Then Continue For
                Dim r As Integer = CInt(kv.Key \ 16384) - 1, c As Integer = CInt(kv.Key Mod 16384) - 1
                Dim row As IRow = If(sh.GetRow(r), sh.CreateRow(r))
                Dim cell As ICell = row.CreateCell(c)
                Dim fmt As String = If(TypeOf d.Value Is Date AndAlso d.NumberFormat = "General", "dd/mm/yyyy", d.NumberFormat)
                Dim key As String = fmt & "|" & d.Bold
                If fmt <> "General" OrElse d.Bold Then
                    If Not styles.ContainsKey(key) Then
                        Dim st As ICellStyle = book.CreateCellStyle()
                        If fmt <> "General" Then st.DataFormat = book.CreateDataFormat().GetFormat(fmt)
                        If d.Bold Then
                            Dim f As IFont = book.CreateFont()
                            f.IsBold = True
                            st.SetFont(f)
                        End If
                        styles(key) = st
                    End If
                    cell.CellStyle = styles(key)
                End If
                If TypeOf d.Value Is Date Then
                    cell.SetCellValue(CDate(d.Value))
                ElseIf TypeOf d.Value Is Boolean Then
                    cell.SetCellValue(CBool(d.Value))
                ElseIf d.Value IsNot Nothing AndAlso d.Value.GetType().IsPrimitive OrElse TypeOf d.Value Is Decimal Then
                    cell.SetCellValue(Convert.ToDouble(d.Value))
                ElseIf d.Value IsNot Nothing Then
                    cell.SetCellValue(Convert.ToString(d.Value))
                End If
            Next
        End Sub
    End Class

    Public Class Font
        Private ReadOnly _r As Range
        Friend Sub New(r As Range)
            _r = r
        End Sub
        Public Property Bold As Object
            Get
                Dim d = _r.Sheet.Cell(_r.R1, _r.C1, False)
                Return d IsNot Nothing AndAlso d.Bold
            End Get
            Set(value As Object)
                _r.ForEach(Sub(d) d.Bold = CBool(value))
            End Set
        End Property
        ''' <summary>
        ''' These settings live only on this Font object, and Range.Font builds a new one on each
        ''' access, so they are lost at once and never saved; Excel applies them to the cells.
        ''' </summary>
        Public Property Size As Object = 10
        Public Property Name As Object = "Arial"
        Public Property Color As Object = 0
        Public Property Italic As Object = False
        Public Property Underline As Object = False
    End Class

    ''' <summary>A block of cells, rows R1..R2 and columns C1..C2 (1-based, inclusive).</summary>
    Public Class Range
        Implements IEnumerable
        Friend ReadOnly Sheet As Worksheet
        Friend ReadOnly R1, C1, R2, C2 As Integer

        Friend Sub New(ws As Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            If r1 < 1 OrElse c1 < 1 Then Throw New ArgumentException("Exception from HRESULT: 0x800A03EC")
            Sheet = ws : Me.R1 = r1 : Me.C1 = c1 : Me.R2 = r2 : Me.C2 = c2
        End Sub

        Friend Shared Function ColumnNumber(letters As String) As Integer
            Dim n As Integer = 0
            For Each ch As Char In letters.ToUpper()
                n = n * 26 + (AscW(ch) - 64)
            Next
            Return n
        End Function
        ''' <summary>Reads "B3", "A1:C4", "D:D" or "2:5" (sheet-relative, with or without $).</summary>
        Friend Shared Function Parse(ws As Worksheet, address As String) As Range
            ' Sheet-qualified addresses such as Sheet1!A1 and defined names fail the pattern and
            ' raise the error, though Excel accepts both.
            Dim parts = address.Replace("$", "").ToUpper().Split(":"c)
            Dim one = Function(p As String) As Integer()
                          Dim m = System.Text.RegularExpressions.Regex.Match(p, "^([A-Z]*)([0-9]*)$")
                          If Not m.Success OrElse p = "" Then Throw New ArgumentException("Exception from HRESULT: 0x800A03EC")
                          Return {If(m.Groups(2).Value = "", 0, CInt(m.Groups(2).Value)), If(m.Groups(1).Value = "", 0, ColumnNumber(m.Groups(1).Value))}
                      End Function
            Dim a = one(parts(0)), b = one(parts(parts.Length - 1))
            Return New Range(ws, If(a(0) = 0, 1, a(0)), If(a(1) = 0, 1, a(1)), If(b(0) = 0, Worksheet.MaxRows, b(0)), If(b(1) = 0, Worksheet.MaxCols, b(1)))
        End Function

        Friend Sub ForEach(act As Action(Of CellData))
            ' Whole rows or columns: formats apply to the cells written so far and, for columns, to cells written later.
            If CLng(R2 - R1 + 1) * (C2 - C1 + 1) > 100000 Then
                For Each kv In Sheet.Used.ToList()
                    Dim r As Integer = CInt(kv.Key \ 16384), c As Integer = CInt(kv.Key Mod 16384)
                    If r >= R1 AndAlso r <= R2 AndAlso c >= C1 AndAlso c <= C2 Then act(kv.Value)
                Next
            Else
                For r As Integer = R1 To R2
                    For c As Integer = C1 To C2
                        act(Sheet.Cell(r, c, True))
                    Next
                Next
            End If
        End Sub

        ''' <summary>
        ''' Setting: a text starting with an apostrophe is kept as text without it; other texts that read as
        ''' numbers become numbers unless the cell is formatted as text ("@"), as Excel does.
        ''' </summary>
        Public Property Value(Optional RangeValueDataType As Object = Nothing) As Object
            Get
                Dim d = Sheet.Cell(R1, C1, False)
                Return If(d Is Nothing, Nothing, d.Value)
            End Get
            Set(v As Object)
                Dim grid = TryCast(v, Array)
                If grid IsNot Nothing AndAlso grid.Rank = 2 Then
                    ' A two-dimensional array fills the range cell by cell from its first element, as Excel does.
                    For r As Integer = R1 To Math.Min(R2, R1 + grid.GetLength(0) - 1)
                        For c As Integer = C1 To Math.Min(C2, C1 + grid.GetLength(1) - 1)
                            Dim d = Sheet.Cell(r, c, True)
                            d.Value = Convert(grid.GetValue(grid.GetLowerBound(0) + r - R1, grid.GetLowerBound(1) + c - C1), d.NumberFormat)
                        Next
                    Next
                    Return
                End If
                ' A one-dimensional array is not spread along the row; the array object itself
                ' lands in every cell, whereas Excel fills the cells from its elements.
                ForEach(Sub(d) d.Value = Convert(v, d.NumberFormat))
            End Set
        End Property
        Public Property Value2 As Object
            Get
                Dim v = Value
                Return If(TypeOf v Is Date, CDate(v).ToOADate(), v)
            End Get
            Set(v As Object)
                Value = v
            End Set
        End Property
        ''' <summary>
        ''' A formula is kept as its text and never calculated, and the getter returns that stored
        ''' value; in Excel, Value gives the computed result and Formula gives the formula.
        ''' </summary>
        Public Property Formula As Object
            Get
                Return If(Value, "")
            End Get
            Set(v As Object)
                Value = v
            End Set
        End Property
        Private Shared Function Convert(v As Object, fmt As String) As Object
            If v Is Nothing OrElse IsDBNull(v) Then Return Nothing
            If TypeOf v Is String Then
                Dim s As String = CStr(v)
                If s.StartsWith("'") Then Return s.Substring(1)
                If s = "" Then Return Nothing
                Dim d As Double
                ' Only plain invariant numbers convert. Texts such as dates, TRUE or 1,234 stay
                ' text, where Excel turns them into a date, a boolean and a number.
                If fmt <> "@" AndAlso Double.TryParse(s, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then Return d
                Return s
            End If
            Return v
        End Function
        Public ReadOnly Property Text As Object
            Get
                Dim d = Sheet.Cell(R1, C1, False)
                If d Is Nothing OrElse d.Value Is Nothing Then Return ""
                ' Only dates use NumberFormat. Numbers print in invariant form whatever their
                ' format, while Excel's Text applies it, so 1234.5 under "0.00" shows 1234.50
                ' there.
                If TypeOf d.Value Is Date Then Return CDate(d.Value).ToString(If(d.NumberFormat = "General" OrElse d.NumberFormat = "@", "dd/MM/yyyy", d.NumberFormat.Replace("mm", "MM").Replace("mmm", "MMM")))
                If TypeOf d.Value Is Double Then Return CDbl(d.Value).ToString(Globalization.CultureInfo.InvariantCulture)
                Return System.Convert.ToString(d.Value)
            End Get
        End Property
        Public Property NumberFormat As Object
            Get
                Dim d = Sheet.Cell(R1, C1, False)
                Return If(d Is Nothing, "General", d.NumberFormat)
            End Get
            Set(v As Object)
                Dim f As String = If(System.Convert.ToString(v) = "", "General", System.Convert.ToString(v))
                If R1 = 1 AndAlso R2 = Worksheet.MaxRows Then
                    For c As Integer = C1 To C2
                        Sheet.ColFormat(c) = f
                    Next
                End If
                ForEach(Sub(d) d.NumberFormat = f)
            End Set
        End Property
        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property
        Public ReadOnly Property EntireRow As Range
            Get
                Return New Range(Sheet, R1, 1, R2, Worksheet.MaxCols)
            End Get
        End Property
        Public ReadOnly Property EntireColumn As Range
            Get
                Return New Range(Sheet, 1, C1, Worksheet.MaxRows, C2)
            End Get
        End Property
        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return Sheet
            End Get
        End Property
        Public ReadOnly Property Row As Integer
            Get
                Return R1
            End Get
        End Property
        Public ReadOnly Property Column As Integer
            Get
                Return C1
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return (R2 - R1 + 1) * (C2 - C1 + 1)
            End Get
        End Property
        ''' <summary>Cells(r, c) relative to this range's top-left cell.</summary>
        Default Public Property Item(row As Object, Optional column As Object = Nothing) As Object
            Get
                Return Cells(row, column)
            End Get
            Set(v As Object)
                CType(Cells(row, column), Range).Value = v
            End Set
        End Property
        Public ReadOnly Property Cells(Optional row As Object = Nothing, Optional column As Object = Nothing) As Object
            Get
                If row Is Nothing Then Return Me
                If column Is Nothing Then ' n-th cell, row by row
                    Dim n As Integer = CInt(row) - 1, w As Integer = C2 - C1 + 1
                    Return New Range(Sheet, R1 + n \ w, C1 + n Mod w, R1 + n \ w, C1 + n Mod w)
                End If
                Dim c As Integer = If(TypeOf column Is String, ColumnNumber(CStr(column)), CInt(column))
                Return New Range(Sheet, R1 + CInt(row) - 1, C1 + c - 1, R1 + CInt(row) - 1, C1 + c - 1)
            End Get
        End Property
        Public ReadOnly Property Columns(Optional index As Object = Nothing) As Range
            Get
                If index Is Nothing Then Return Me
                If TypeOf index Is String Then
                    Dim p = Parse(Sheet, If(CStr(index).Contains(":"), CStr(index), CStr(index) & ":" & CStr(index)))
                    Return New Range(Sheet, R1, p.C1, R2, p.C2)
                End If
                Return New Range(Sheet, R1, C1 + CInt(index) - 1, R2, C1 + CInt(index) - 1)
            End Get
        End Property
        Public ReadOnly Property Rows(Optional index As Object = Nothing) As Range
            Get
                If index Is Nothing Then Return Me
                If TypeOf index Is String Then
                    Dim p = Parse(Sheet, If(CStr(index).Contains(":"), CStr(index), CStr(index) & ":" & CStr(index)))
                    Return New Range(Sheet, p.R1, C1, p.R2, C2)
                End If
                Return New Range(Sheet, R1 + CInt(index) - 1, C1, R1 + CInt(index) - 1, C2)
            End Get
        End Property
        ''' <summary>
        ''' Column widths are not kept, so nothing is resized, unlike Excel.
        ''' </summary>
        Public Function AutoFit() As Object
            Return True
        End Function
        Public Function [Select]() As Object
            Sheet.Activate()
            Return True
        End Function
        ''' <summary>
        ''' Cells are emptied in place and nothing shifts up or left, whereas Excel closes the gap
        ''' by moving the cells below or to the right.
        ''' </summary>
        Public Function Delete(Optional Shift As Object = Nothing) As Object
            Sheet.Clear(R1, C1, R2, C2)
            Return True
        End Function
        Public Function ClearContents() As Object
            ForEach(Sub(d) d.Value = Nothing)
            Return True
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim all As New List(Of Range)
            ' This yields single cells in the used part only, even for ranges from Rows or
            ' Columns; Excel enumerates every cell, and whole rows or columns for such ranges.
            For r As Integer = R1 To Math.Min(R2, Sheet.UsedRange.R2)
                For c As Integer = C1 To Math.Min(C2, Sheet.UsedRange.C2)
                    all.Add(New Range(Sheet, r, c, r, c))
                Next
            Next
            Return all.GetEnumerator()
        End Function
    End Class
End Namespace
