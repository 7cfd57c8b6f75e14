' Stands in for Telerik UI for WinForms: grid export to an Excel XML spreadsheet (SpreadsheetML 2003)
' and the pivot grid (rows grouped by the row descriptions, with the aggregates of each group).
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Globalization
Imports System.Xml

Namespace Telerik.WinControls.UI.Export

    Public Enum ExcelMaxRows
        _65536 = 65536
        _1048576 = 1048576
    End Enum

    Public Enum HiddenOption
        DoNotExport = 0
        ExportAlways = 1
        ExportAsHidden = 2
    End Enum

    Public Enum SummariesOption
        ExportAll = 0
        ExportOnlyTop = 1
        ExportOnlyBottom = 2
        DoNotExport = 3
    End Enum

    ' Writes a table to an Excel XML workbook, starting a new sheet when one is full.
    Friend Module SpreadsheetMLWriter
        Sub Write(path As String, sheetName As String, header As IList(Of String), rows As IEnumerable(Of Object()), maxRows As Integer)
            Dim settings As New XmlWriterSettings() With {.Indent = True, .Encoding = New Text.UTF8Encoding(False)}
            Const ss = "urn:schemas-microsoft-com:office:spreadsheet"
            Using w = XmlWriter.Create(path, settings)
                w.WriteStartDocument()
                w.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
                w.WriteStartElement("Workbook", ss)
                w.WriteAttributeString("xmlns", "ss", Nothing, ss)
                w.WriteStartElement("Styles", ss)
                w.WriteStartElement("Style", ss) : w.WriteAttributeString("ss", "ID", ss, "hdr")
                w.WriteStartElement("Font", ss) : w.WriteAttributeString("ss", "Bold", ss, "1") : w.WriteEndElement()
                w.WriteEndElement()
                w.WriteStartElement("Style", ss) : w.WriteAttributeString("ss", "ID", ss, "dt")
                w.WriteStartElement("NumberFormat", ss) : w.WriteAttributeString("ss", "Format", ss, "dd/mm/yyyy") : w.WriteEndElement()
                w.WriteEndElement()
                w.WriteEndElement()
                Dim sheet = 0, count = 0
                Dim open = False
                Dim name = If(String.IsNullOrEmpty(sheetName), "Sheet1", sheetName)
                Dim startSheet = Sub()
                                     sheet += 1
                                     w.WriteStartElement("Worksheet", ss)
                                     w.WriteAttributeString("ss", "Name", ss, If(sheet = 1, name, name & " (" & sheet & ")"))
                                     w.WriteStartElement("Table", ss)
                                     w.WriteStartElement("Row", ss)
                                     For Each h In header
                                         w.WriteStartElement("Cell", ss) : w.WriteAttributeString("ss", "StyleID", ss, "hdr")
                                         w.WriteStartElement("Data", ss) : w.WriteAttributeString("ss", "Type", ss, "String") : w.WriteString(If(h, ""))
                                         w.WriteEndElement() : w.WriteEndElement()
                                     Next
                                     w.WriteEndElement()
                                     count = 1
                                     open = True
                                 End Sub
                startSheet()
                For Each r In rows
                    If count >= maxRows Then
                        w.WriteEndElement() : w.WriteEndElement()
                        startSheet()
                    End If
                    w.WriteStartElement("Row", ss)
                    For Each v In r
                        w.WriteStartElement("Cell", ss)
                        If v Is Nothing OrElse IsDBNull(v) Then
                            w.WriteEndElement()
                            Continue For
                        End If
                        Dim type = "String", text As String
                        If TypeOf v Is DateTime Then
                            w.WriteAttributeString("ss", "StyleID", ss, "dt")
                            type = "DateTime"
                            text = CDate(v).ToString("yyyy-MM-dd\THH:mm:ss", CultureInfo.InvariantCulture)
                        ElseIf TypeOf v Is Boolean Then
                            type = "Boolean"
                            text = If(CBool(v), "1", "0")
                        ElseIf TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then
                            type = "Number"
                            text = Convert.ToString(v, CultureInfo.InvariantCulture)
                        Else
                            text = v.ToString()
                        End If
                        w.WriteStartElement("Data", ss) : w.WriteAttributeString("ss", "Type", ss, type) : w.WriteString(text)
                        w.WriteEndElement() : w.WriteEndElement()
                    Next
                    w.WriteEndElement()
                    count += 1
                Next
                w.WriteEndElement() : w.WriteEndElement()
                w.WriteEndElement()
                w.WriteEndDocument()
            End Using
        End Sub

        ' The visible (or all) columns of a grid, in display order.
        Function ColumnsOf(grid As DataGridView, includeHidden As Boolean) As List(Of DataGridViewColumn)
            Return grid.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) includeHidden OrElse c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
        End Function
    End Module

    ' Exports the grid's rows as shown (filtered, sorted) to an Excel XML file.
    Partial Public Class ExportToExcelML
        Private ReadOnly _grid As RadGridView
        Public Property SheetName As String = "Sheet1"
        Public Property SheetMaxRows As ExcelMaxRows = ExcelMaxRows._1048576
        Public Property SummariesExportOption As SummariesOption = SummariesOption.ExportAll
        Public Property HiddenColumnOption As HiddenOption = HiddenOption.DoNotExport
        ''' <summary>
        ''' ExportVisualSettings is never read in this stub, so only cell values are written and no
        ''' colours or fonts go into the file, whereas in Telerik setting it true also exports the
        ''' grid's visual settings.
        ''' </summary>
        Public Property ExportVisualSettings As Boolean

        Public Sub New(grid As RadGridView)
            _grid = grid
        End Sub

        Public Sub RunExport(fileName As String)
            ' ExportAsHidden is treated here exactly like ExportAlways: hidden columns are written
            ' as ordinary visible columns, whereas Telerik writes them as hidden columns of the
            ' sheet.
            Dim cols = ColumnsOf(_grid, HiddenColumnOption <> HiddenOption.DoNotExport)
            Dim rows = _grid.ChildRows.Select(Function(r) cols.Select(Function(c) r.Cells(c.Index).Value).ToArray()).ToList()
            ' Only the bottom summary rows are ever exported, appended after the data rows, so
            ' ExportOnlyTop still writes the bottom ones and top summary rows never appear, unlike
            ' Telerik, where ExportOnlyTop exports the top summary rows and ExportOnlyBottom the
            ' bottom ones.
            If SummariesExportOption <> SummariesOption.DoNotExport Then
                For Each s In _grid.SummaryRowsBottom
                    rows.Add(cols.Select(Function(c) CObj(String.Join(" ", s.Where(Function(i) i.Name = c.Name).Select(Function(i) i.Text(_grid))))).ToArray())
                Next
            End If
            Write(fileName, SheetName, cols.Select(Function(c) c.HeaderText).ToList(), rows, CInt(SheetMaxRows))
        End Sub
    End Class

    ' Exports the pivot grid's table to an Excel XML file.
    Partial Public Class PivotExportToExcelML
        Private ReadOnly _pivot As RadPivotGrid
        Public Property SheetName As String = "Sheet1"
        ''' <summary>
        ''' As in ExportToExcelML, this flag is never read here, so no visual settings are exported
        ''' even when it is true, unlike Telerik.
        ''' </summary>
        Public Property ExportVisualSettings As Boolean
        Public Sub New(pivot As RadPivotGrid)
            _pivot = pivot
        End Sub
        Public Sub RunExport(fileName As String)
            Dim cols = ColumnsOf(_pivot, False)
            Dim rows = _pivot.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) cols.Select(Function(c) r.Cells(c.Index).Value).ToArray())
            Write(fileName, SheetName, cols.Select(Function(c) c.HeaderText).ToList(), rows, CInt(ExcelMaxRows._1048576))
        End Sub
    End Class

End Namespace

Namespace Telerik.Pivot.Core.Aggregates
    Public Enum AggregateFunctions
        Sum = 0
        Count = 1
        Average = 2
        Max = 3
        Min = 4
    End Enum
End Namespace

Namespace Telerik.Pivot.Core

    Public Enum SortOrder
        Ascending = 0
        Descending = 1
        None = 2
    End Enum

    Public Enum DateTimeStep
        Year = 0
        Quarter = 1
        Month = 2
        Week = 3
        Day = 4
    End Enum

    Partial Public Class GroupNameComparer
        Implements IComparer(Of Object)
        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer(Of Object).Compare
            Return Comparer.Default.Compare(x, y)
        End Function
    End Class

    Partial Public MustInherit Class PivotDescription
        Public Property PropertyName As String
        Public Property CustomName As String
        Public ReadOnly Property DisplayName As String
            Get
                Return If(String.IsNullOrEmpty(CustomName), PropertyName, CustomName)
            End Get
        End Property
    End Class

    Partial Public Class PropertyGroupDescription
        Inherits PivotDescription
        ''' <summary>
        ''' GroupComparer is never read in this stub; RadPivotGrid orders groups with
        ''' Comparer.Default on the group values, whereas in Telerik the description's GroupComparer
        ''' decides how groups are compared.
        ''' </summary>
        Public Property GroupComparer As GroupNameComparer
        Public Property SortOrder As SortOrder = SortOrder.Ascending
        ' The group a value falls in.
        Public Overridable Function GroupOf(v As Object) As Object
            Return If(v Is Nothing OrElse IsDBNull(v), Nothing, v)
        End Function
    End Class

    ' Groups dates by the Step (e.g. by month).
    Partial Public Class DateTimeGroupDescription
        Inherits PropertyGroupDescription
        Public Property [Step] As DateTimeStep = DateTimeStep.Month
        Public Overrides Function GroupOf(v As Object) As Object
            If v Is Nothing OrElse IsDBNull(v) OrElse Not IsDate(v) Then Return Nothing
            Dim d = CDate(v)
            Select Case [Step]
                Case DateTimeStep.Year : Return New DateTime(d.Year, 1, 1)
                Case DateTimeStep.Quarter : Return New DateTime(d.Year, ((d.Month - 1) \ 3) * 3 + 1, 1)
                Case DateTimeStep.Month : Return New DateTime(d.Year, d.Month, 1)
                Case DateTimeStep.Week : Return d.Date.AddDays(-CInt(d.DayOfWeek))
            End Select
            Return d.Date
        End Function
        Public Function GroupText(g As Object) As String
            If g Is Nothing Then Return ""
            Dim d = CDate(g)
            Select Case [Step]
                Case DateTimeStep.Year : Return d.Year.ToString()
                Case DateTimeStep.Quarter : Return "Q" & ((d.Month - 1) \ 3 + 1) & " " & d.Year
                Case DateTimeStep.Month : Return d.ToString("MMMM yyyy", CultureInfo.CurrentCulture)
            End Select
            Return d.ToShortDateString()
        End Function
    End Class

    Partial Public Class PropertyAggregateDescription
        Inherits PivotDescription
        Public Property AggregateFunction As Aggregates.AggregateFunctions
    End Class

End Namespace

Namespace Telerik.WinControls.UI

    ' Pivot grid: one row per combination of the row groups (in order), with each aggregate over the
    ' group's source rows, and a grand total row.
    Partial Public Class RadPivotGrid
        Inherits DataGridView
        Private _source As Object
        Public ReadOnly Property RowGroupDescriptions As New ObservableCollection(Of Pivot.Core.PropertyGroupDescription)
        Public ReadOnly Property AggregateDescriptions As New ObservableCollection(Of Pivot.Core.PropertyAggregateDescription)

        Public Sub New()
            [ReadOnly] = True
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            RowHeadersVisible = False
            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            AddHandler RowGroupDescriptions.CollectionChanged, Sub(s, e) Rebuild()
            AddHandler AggregateDescriptions.CollectionChanged, Sub(s, e) Rebuild()
        End Sub

        Public Shadows Property DataSource As Object
            Get
                Return _source
            End Get
            Set(value As Object)
                _source = value
                Rebuild()
            End Set
        End Property

        Private Sub Rebuild()
            If _source Is Nothing Then
                MyBase.DataSource = Nothing
                Return
            End If
            Dim list = BindingLists.ListOf(_source)
            Dim props = BindingLists.ItemProperties(_source)
            Dim groups = RowGroupDescriptions.ToList()
            Dim aggs = AggregateDescriptions.ToList()
            Dim result As New Global.System.Data.DataTable()
            For Each g In groups
                result.Columns.Add(g.DisplayName, GetType(String))
            Next
            For Each a In aggs
                result.Columns.Add(a.DisplayName, GetType(Decimal))
            Next
            Dim buckets As New Dictionary(Of String, Tuple(Of Object(), List(Of Object)))
            For Each it As Object In If(CType(list, IEnumerable), New Object() {})
                Dim keys = groups.Select(Function(g) g.GroupOf(props.Find(g.PropertyName, True)?.GetValue(it))).ToArray()
                Dim k = String.Join(ChrW(1), keys.Select(Function(x) If(x Is Nothing, "", x.ToString())))
                If Not buckets.ContainsKey(k) Then buckets(k) = Tuple.Create(keys, New List(Of Object))
                buckets(k).Item2.Add(it)
            Next
            Dim ordered = buckets.Values.ToList()
            ordered.Sort(Function(x, y)
                             For i = 0 To groups.Count - 1
                                 Dim c = Comparer.Default.Compare(x.Item1(i), y.Item1(i))
                                 If groups(i).SortOrder = Pivot.Core.SortOrder.Descending Then c = -c
                                 If c <> 0 Then Return c
                             Next
                             Return 0
                         End Function)
            Dim all As New List(Of Object)
            For Each b In ordered
                Dim r = result.NewRow()
                For i = 0 To groups.Count - 1
                    Dim dg = TryCast(groups(i), Pivot.Core.DateTimeGroupDescription)
                    r(i) = If(dg IsNot Nothing, dg.GroupText(b.Item1(i)), If(b.Item1(i) Is Nothing, "", b.Item1(i).ToString()))
                Next
                For j = 0 To aggs.Count - 1
                    r(groups.Count + j) = Aggregate(aggs(j), b.Item2, props)
                Next
                result.Rows.Add(r)
                all.AddRange(b.Item2)
            Next
            If ordered.Count > 0 Then
                Dim t = result.NewRow()
                If groups.Count > 0 Then t(0) = "Grand Total"
                For j = 0 To aggs.Count - 1
                    t(groups.Count + j) = Aggregate(aggs(j), all, props)
                Next
                result.Rows.Add(t)
            End If
            MyBase.DataSource = result
        End Sub

        Private Shared Function Aggregate(a As Pivot.Core.PropertyAggregateDescription, items As List(Of Object), props As PropertyDescriptorCollection) As Object
            Dim p = props.Find(a.PropertyName, True)
            Dim nums = items.Select(Function(i) p?.GetValue(i)).Where(Function(v) v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso IsNumeric(v)).Select(Function(v) CDec(v)).ToList()
            Select Case a.AggregateFunction
                Case Pivot.Core.Aggregates.AggregateFunctions.Count : Return CDec(nums.Count)
                Case Pivot.Core.Aggregates.AggregateFunctions.Average : Return If(nums.Count = 0, CObj(DBNull.Value), nums.Average())
                Case Pivot.Core.Aggregates.AggregateFunctions.Max : Return If(nums.Count = 0, CObj(DBNull.Value), nums.Max())
                Case Pivot.Core.Aggregates.AggregateFunctions.Min : Return If(nums.Count = 0, CObj(DBNull.Value), nums.Min())
            End Select
            Return nums.Sum()
        End Function
    End Class

End Namespace
