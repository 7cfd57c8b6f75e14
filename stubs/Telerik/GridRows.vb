' Stands in for Telerik UI for WinForms: RadGridView rows (DataGridView rows), the new-row line,
' cell elements for formatting, the grid's event arguments, summaries and the view objects.
Imports System.ComponentModel

Namespace Telerik.WinControls.UI

    Public Enum SystemRowPosition
        Top = 0
        Bottom = 1
    End Enum

    Public Enum PinnedRowPosition
        Top = 0
        Bottom = 1
    End Enum

    Public Enum GridViewSelectionMode
        FullRowSelect = 0
        CellSelect = 1
    End Enum

    ' A grid row: the DataGridView row itself (the grid makes all its rows of this type).
    Partial Public Class GridViewRowInfo
        Inherits DataGridViewRow

        Public ReadOnly Property Grid As RadGridView
            Get
                Return TryCast(DataGridView, RadGridView)
            End Get
        End Property

        ' The DataGridView row whose cells this row shows.
        Friend Overridable ReadOnly Property Target As DataGridViewRow
            Get
                Return Me
            End Get
        End Property

        Public Shadows ReadOnly Property Cells As GridViewCellInfoCollection
            Get
                Return New GridViewCellInfoCollection(Me)
            End Get
        End Property

        Public Property IsSelected As Boolean
            Get
                Return Selected
            End Get
            Set(value As Boolean)
                If DataGridView Is Nothing OrElse Index < 0 Then Return
                If value Then IsCurrent = True
                If value AndAlso Not DataGridView.MultiSelect Then DataGridView.ClearSelection()
                Selected = value
            End Set
        End Property

        Public Property IsCurrent As Boolean
            Get
                Return DataGridView IsNot Nothing AndAlso DataGridView.CurrentCell IsNot Nothing AndAlso DataGridView.CurrentCell.RowIndex = Index
            End Get
            Set(value As Boolean)
                If Not value OrElse DataGridView Is Nothing OrElse Index < 0 OrElse IsCurrent Then Return
                Dim col = If(DataGridView.CurrentCell IsNot Nothing, DataGridView.CurrentCell.ColumnIndex, -1)
                If col < 0 OrElse Not DataGridView.Columns(col).Visible Then col = FirstVisible()
                If col >= 0 Then DataGridView.CurrentCell = MyBase.Cells(col)
            End Set
        End Property

        Private Function FirstVisible() As Integer
            For Each c As DataGridViewColumn In DataGridView.Columns
                If c.Visible Then Return c.Index
            Next
            Return -1
        End Function

        Public Property IsVisible As Boolean
            Get
                Return Visible
            End Get
            Set(value As Boolean)
                Visible = value
            End Set
        End Property


        Public Property MinHeight As Integer
            Get
                Return MinimumHeight
            End Get
            Set(value As Integer)
                ' DataGridViewRow.MinimumHeight rejects values below 2, so smaller heights, 0
                ' included, are raised to 2 here instead of being taken as given, as Telerik does.
                MinimumHeight = Math.Max(2, value)
            End Set
        End Property

        Public ReadOnly Property ViewTemplate As GridViewTemplate
            Get
                Return If(Grid Is Nothing, Nothing, Grid.MasterTemplate)
            End Get
        End Property

        Public Sub Delete()
            If Grid IsNot Nothing Then Grid.Rows.Remove(Me)
        End Sub

        Public Sub EnsureVisible()
            If DataGridView IsNot Nothing AndAlso Index >= 0 AndAlso Visible Then
                Try
                    ' The row is made the first one shown even when it is already in view, whereas
                    ' Telerik scrolls only when the row is out of view. An
                    ' InvalidOperationException from the grid is dropped.
                    DataGridView.FirstDisplayedScrollingRowIndex = Index
                Catch ex As InvalidOperationException
                End Try
            End If
        End Sub
    End Class

    Partial Public Class GridViewDataRowInfo
        Inherits GridViewRowInfo
    End Class

    ' A cell of a grid row (over the DataGridView cell). On the new-row line an empty cell reads as Nothing.
    Partial Public Class GridViewCellInfo
        Private ReadOnly _row As GridViewRowInfo
        Private ReadOnly _index As Integer
        Friend Sub New(row As GridViewRowInfo, index As Integer)
            _row = row
            _index = index
        End Sub
        Friend ReadOnly Property Cell As DataGridViewCell
            Get
                Dim r = _row.Target
                Return If(r Is Nothing, Nothing, r.Cells(_index))
            End Get
        End Property
        Public Property Value As Object
            Get
                Dim c = Cell
                If c Is Nothing Then Return Nothing
                Dim v = CellValue(c)
                ' Telerik's current row on the add-new line is that line (TableAddNewRow): the row Mono makes of the list's new item for
                ' it (CurrentRow, as CellEndEdit there reads it) reads the same until it is added.
                Dim item = TryCast(c.OwningRow?.DataBoundItem, DataRowView)
                If (TypeOf _row Is GridViewNewRowInfo OrElse (item IsNot Nothing AndAlso item.IsNew)) AndAlso IsDBNull(v) Then Return Nothing
                Return v
            End Get
            Set(value As Object)
                Dim c = Cell
                If c IsNot Nothing Then c.Value = value
            End Set
        End Property
        Public Property [ReadOnly] As Boolean
            Get
                Dim c = Cell
                Return c IsNot Nothing AndAlso c.ReadOnly
            End Get
            Set(value As Boolean)
                Dim c = Cell
                If c IsNot Nothing Then c.ReadOnly = value
            End Set
        End Property
        Public Property ErrorText As String
            Get
                Dim c = Cell
                Return If(c Is Nothing, "", c.ErrorText)
            End Get
            Set(value As String)
                Dim c = Cell
                If c IsNot Nothing Then c.ErrorText = value
            End Set
        End Property
        Public Property Tag As Object
            Get
                Dim c = Cell
                Return If(c Is Nothing, Nothing, c.Tag)
            End Get
            Set(value As Object)
                Dim c = Cell
                If c IsNot Nothing Then c.Tag = value
            End Set
        End Property
        Public Property IsSelected As Boolean
            Get
                Dim c = Cell
                Return c IsNot Nothing AndAlso c.Selected
            End Get
            Set(value As Boolean)
                Dim c = Cell
                If c IsNot Nothing AndAlso c.RowIndex >= 0 Then c.Selected = value
            End Set
        End Property
        Public ReadOnly Property Style As GridViewCellStyle
            Get
                Dim c = Cell
                Return New GridViewCellStyle(If(c Is Nothing, New DataGridViewCellStyle(), c.Style))
            End Get
        End Property
        Public ReadOnly Property ColumnInfo As GridViewDataColumn
            Get
                Dim c = Cell
                Return If(c Is Nothing, Nothing, TryCast(c.OwningColumn, GridViewDataColumn))
            End Get
        End Property
        Public ReadOnly Property RowInfo As GridViewRowInfo
            Get
                Return _row
            End Get
        End Property
        Public Sub BeginEdit()
            Dim c = Cell
            If c Is Nothing OrElse c.DataGridView Is Nothing OrElse c.RowIndex < 0 Then Return
            c.DataGridView.CurrentCell = c
            c.DataGridView.BeginEdit(True)
        End Sub
        Public Sub EnsureVisible()
            Dim c = Cell
            If c IsNot Nothing AndAlso c.DataGridView IsNot Nothing AndAlso c.RowIndex >= 0 AndAlso c.Visible Then
                c.DataGridView.FirstDisplayedScrollingRowIndex = c.RowIndex
            End If
        End Sub
        Public Overrides Function ToString() As String
            Dim v = Value
            Return If(v Is Nothing, "", v.ToString())
        End Function
    End Class

    Friend Module CellValues
        Private ReadOnly _stored As Reflection.FieldInfo = GetType(DataGridViewCell).GetField("valuex", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

        ' A cell's value. A cell of the new-row line being typed into reads as typed: Mono hides
        ' what is stored there until the line becomes a row.
        Function CellValue(c As DataGridViewCell) As Object
            Dim g = c.DataGridView
            If _stored IsNot Nothing AndAlso g IsNot Nothing AndAlso g.DataSource Is Nothing AndAlso c.RowIndex >= 0 AndAlso c.RowIndex = g.NewRowIndex Then
                Return _stored.GetValue(c)
            End If
            Return c.Value
        End Function
    End Module

    ' A cell's look: colours and font go to the DataGridView cell's style.
    Partial Public Class GridViewCellStyle
        Private ReadOnly _style As DataGridViewCellStyle
        Friend Sub New(style As DataGridViewCellStyle)
            _style = style
        End Sub
        Public Property BackColor As Color
            Get
                Return _style.BackColor
            End Get
            Set(value As Color)
                _style.BackColor = value
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return _style.ForeColor
            End Get
            Set(value As Color)
                _style.ForeColor = value
            End Set
        End Property
        Public Property Font As Font
            Get
                Return _style.Font
            End Get
            Set(value As Font)
                _style.Font = value
            End Set
        End Property
        ''' <summary>
        ''' These are only held here, while BackColor and ForeColor above reach the cell at once.
        ''' Telerik applies a cell style's BackColor only when CustomizeFill is true, and paints
        ''' fill, border and gradient from these values.
        ''' </summary>
        Public Property CustomizeFill As Boolean
        Public Property DrawFill As Boolean
        Public Property DrawBorder As Boolean
        Public Property GradientStyle As GradientStyles
        Public Property BorderColor As Color
    End Class

    Partial Public Class GridViewCellInfoCollection
        Implements IEnumerable(Of GridViewCellInfo)
        Private ReadOnly _row As GridViewRowInfo
        Friend Sub New(row As GridViewRowInfo)
            _row = row
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As GridViewCellInfo
            Get
                If index < 0 OrElse index >= Count Then Throw New ArgumentOutOfRangeException(NameOf(index))
                Return New GridViewCellInfo(_row, index)
            End Get
        End Property
        Default Public ReadOnly Property Item(name As String) As GridViewCellInfo
            Get
                Dim g = _row.Target?.DataGridView
                ' Column names match without regard to case (Mono's DataGridView compares them exactly).
                Dim col = If(g Is Nothing, Nothing, g.Columns.Cast(Of DataGridViewColumn)().FirstOrDefault(Function(c) String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase)))
                If col Is Nothing Then Throw New ArgumentException("No column is named " & name & ".")
                Return New GridViewCellInfo(_row, col.Index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Dim t = _row.Target
                Return If(t Is Nothing, 0, t.Cells.Count)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator(Of GridViewCellInfo) Implements IEnumerable(Of GridViewCellInfo).GetEnumerator
            Return Enumerable.Range(0, Count).Select(Function(i) New GridViewCellInfo(_row, i)).GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ' The new-row line: the row being typed in (until it is added) or else the empty last line.
    Partial Public Class GridViewNewRowInfo
        Inherits GridViewRowInfo
        Private ReadOnly _grid As RadGridView
        Friend Sub New(grid As RadGridView)
            _grid = grid
        End Sub
        Public Shadows ReadOnly Property Grid As RadGridView
            Get
                Return _grid
            End Get
        End Property
        Friend Overrides ReadOnly Property Target As DataGridViewRow
            Get
                Dim i = _grid.AddingRowIndex
                If i < 0 Then i = _grid.NewRowIndex
                Return If(i < 0, Nothing, _grid.BaseRows(i))
            End Get
        End Property
        Public Shadows ReadOnly Property Index As Integer
            Get
                Return -1
            End Get
        End Property
        Public Shadows Property IsCurrent As Boolean
            Get
                Dim t = Target
                Dim cc = CType(_grid, DataGridView).CurrentCell
                Return t IsNot Nothing AndAlso cc IsNot Nothing AndAlso cc.RowIndex = t.Index
            End Get
            Set(value As Boolean)
                Dim t = Target
                Dim g As DataGridView = _grid
                If value AndAlso t IsNot Nothing Then g.CurrentCell = t.Cells(Math.Max(0, If(g.CurrentCell Is Nothing, 0, g.CurrentCell.ColumnIndex)))
            End Set
        End Property
        Public Shadows Property Tag As Object
            Get
                Return If(Target Is Nothing, Nothing, Target.Tag)
            End Get
            Set(value As Object)
                If Target IsNot Nothing Then Target.Tag = value
            End Set
        End Property
    End Class

    Partial Public Class GridViewTableHeaderRowInfo
        Inherits GridViewRowInfo
        Private ReadOnly _grid As DataGridView
        Friend Sub New(grid As DataGridView)
            _grid = grid
        End Sub
        Public Shadows Property Height As Integer
            Get
                ' DataGridView rejects header heights below 4, so smaller values become 4.
                ' Auto-sizing is turned off first, because the grid does not keep a height set
                ' while its header height is sized automatically.
                Return _grid.ColumnHeadersHeight
            End Get
            Set(value As Integer)
                _grid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                _grid.ColumnHeadersHeight = Math.Max(4, value)
            End Set
        End Property
        Public Shadows Property MinHeight As Integer
            Get
                ' Reads the header's current height, not a stored minimum, and setting it can only
                ' raise the height, whereas Telerik keeps MinHeight as a value of its own.
                Return _grid.ColumnHeadersHeight
            End Get
            Set(value As Integer)
                If _grid.ColumnHeadersHeight < value Then Height = value
            End Set
        End Property
    End Class

    '---------------------------------------------------------------- rows collection

    ' The grid's data rows in view order (without the new-row line).
    Partial Public Class GridViewRowCollection
        Implements IEnumerable(Of GridViewRowInfo)
        Private ReadOnly _grid As RadGridView
        Friend Sub New(grid As RadGridView)
            _grid = grid
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As GridViewRowInfo
            Get
                If index < 0 OrElse index >= Count Then Throw New ArgumentOutOfRangeException(NameOf(index))
                Return CType(_grid.BaseRows(index), GridViewRowInfo)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Dim n = _grid.BaseRows.Count
                If _grid.NewRowIndex >= 0 Then n -= 1
                If _grid.AddingRowIndex >= 0 AndAlso _grid.AddingRowIndex <> _grid.NewRowIndex Then n -= 1
                Return Math.Max(0, n)
            End Get
        End Property

        ' Adds a row holding the given values (in column order); on a bound grid, to the data source.
        Public Function Add(ParamArray values As Object()) As GridViewRowInfo
            If _grid.DataSource IsNot Nothing Then
                Dim list = _grid.BoundList()
                Dim dv = TryCast(list, DataView)
                If dv IsNot Nothing Then
                    Dim dr = dv.Table.NewRow()
                    For i = 0 To Math.Min(values.Length, _grid.ColumnCount) - 1
                        Dim f = _grid.Columns(i).FieldName
                        If Not String.IsNullOrEmpty(f) AndAlso dv.Table.Columns.Contains(f) Then dr(f) = If(values(i), DBNull.Value)
                    Next
                    dv.Table.Rows.Add(dr)
                    Return Rows_Find(dr)
                End If
                Dim added = list.AddNew()
                Dim props = BindingLists.ItemProperties(list)
                For i = 0 To Math.Min(values.Length, _grid.ColumnCount) - 1
                    Dim p = props.Find(_grid.Columns(i).FieldName, True)
                    If p IsNot Nothing Then p.SetValue(added, If(values(i), DBNull.Value))
                Next
                Dim ie = TryCast(added, IEditableObject)
                If ie IsNot Nothing Then ie.EndEdit()
                Return Item(Count - 1)
            End If
            Dim idx = _grid.BaseRows.Add(values)
            Return CType(_grid.BaseRows(idx), GridViewRowInfo)
        End Function

        Private Function Rows_Find(dr As DataRow) As GridViewRowInfo
            For i = 0 To Count - 1
                Dim drv = TryCast(_grid.BaseRows(i).DataBoundItem, DataRowView)
                If drv IsNot Nothing AndAlso drv.Row Is dr Then Return Item(i)
            Next
            Return If(Count > 0, Item(Count - 1), Nothing)
        End Function

        Public Sub Add(row As GridViewRowInfo)
            If row.DataGridView Is Nothing Then
                ' Only the row's cell values are copied into a new grid row, so the object passed
                ' in stays outside the grid and later changes to it do not show, while Telerik
                ' adds that very row. A row already in a grid is ignored.
                Dim vals = CType(row, DataGridViewRow).Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value).ToArray()
                Add(vals)
            End If
        End Sub

        Public Function AddNew() As GridViewRowInfo
            Dim r = Add(New Object() {})
            r.IsCurrent = True
            Return r
        End Function

        Public Function NewRow() As GridViewDataRowInfo
            Dim r As New GridViewDataRowInfo()
            r.CreateCells(_grid)
            Return r
        End Function

        Public Sub Insert(index As Integer, ParamArray values As Object())
            _grid.BaseRows.Insert(index, values)
        End Sub

        Public Sub InsertAt(index As Integer, row As GridViewRowInfo)
            If row.DataGridView Is Nothing Then
                ' As in Add(row), a copy of the values is inserted and the object passed in stays
                ' outside the grid, unlike Telerik.
                _grid.BaseRows.Insert(index, CType(row, DataGridViewRow).Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value).ToArray())
            End If
        End Sub

        Public Sub RemoveAt(index As Integer)
            Remove(Item(index))
        End Sub

        ' Removes the row; on a bound grid the data item is deleted from the source.
        Public Sub Remove(row As GridViewRowInfo)
            If row Is Nothing OrElse row.DataGridView IsNot _grid OrElse row.IsNewRow Then Return
            If _grid.DataSource IsNot Nothing Then
                Dim drv = TryCast(row.DataBoundItem, DataRowView)
                If drv IsNot Nothing Then
                    drv.Delete()
                Else
                    _grid.BoundList().Remove(row.DataBoundItem)
                End If
            Else
                _grid.BaseRows.Remove(row)
            End If
        End Sub

        ' Removes every row; on a bound grid the data source is emptied.
        Public Sub Clear()
            If _grid.DataSource IsNot Nothing Then
                Dim list = _grid.BoundList()
                Dim dv = TryCast(list, DataView)
                If dv IsNot Nothing Then
                    For i = dv.Count - 1 To 0 Step -1
                        dv(i).Delete()
                    Next
                Else
                    list.Clear()
                End If
            Else
                _grid.BaseRows.Clear()
            End If
        End Sub

        Public Function IndexOf(row As GridViewRowInfo) As Integer
            Return If(row Is Nothing OrElse row.DataGridView IsNot _grid, -1, row.Index)
        End Function

        Public Function Contains(row As GridViewRowInfo) As Boolean
            Return IndexOf(row) >= 0
        End Function

        Public Function GetEnumerator() As IEnumerator(Of GridViewRowInfo) Implements IEnumerable(Of GridViewRowInfo).GetEnumerator
            Return Enumerable.Range(0, Count).Select(Function(i) Item(i)).ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    '---------------------------------------------------------------- cell elements

    ' A cell as it is being drawn: the colours and font set here go to that cell's style.
    Partial Public Class GridCellElement
        Inherits LightVisualElement
        Private ReadOnly _style As DataGridViewCellStyle
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColumnIndex As Integer
        Public ReadOnly Property RowInfo As GridViewRowInfo
        Public ReadOnly Property ColumnInfo As GridViewColumn
        Public Property Value As Object
        Friend Sub New(row As GridViewRowInfo, column As GridViewColumn, rowIndex As Integer, columnIndex As Integer, value As Object, style As DataGridViewCellStyle)
            Me.RowInfo = row
            Me.ColumnInfo = column
            Me.RowIndex = rowIndex
            Me.ColumnIndex = columnIndex
            Me.Value = value
            _style = style
        End Sub
        Public Overrides Property BackColor As Color
            Get
                Return If(_style Is Nothing, MyBase.BackColor, _style.BackColor)
            End Get
            Set(value As Color)
                MyBase.BackColor = value
                If _style IsNot Nothing AndAlso Not value.IsEmpty Then _style.BackColor = value
            End Set
        End Property
        Public Overrides Property ForeColor As Color
            Get
                Return If(_style Is Nothing, MyBase.ForeColor, _style.ForeColor)
            End Get
            Set(value As Color)
                MyBase.ForeColor = value
                If _style IsNot Nothing AndAlso Not value.IsEmpty Then _style.ForeColor = value
            End Set
        End Property
        Public Overrides Property Font As Font
            Get
                Return If(_style Is Nothing, MyBase.Font, _style.Font)
            End Get
            Set(value As Font)
                MyBase.Font = value
                If _style IsNot Nothing Then _style.Font = value
            End Set
        End Property
        ''' <summary>
        ''' Does nothing here, so a colour or font set on an element stays on the cell's style for
        ''' later paints, whereas Telerik's ResetValue with Local clears the locally set value so
        ''' the theme's look returns. Setting BackColor or ForeColor to Color.Empty above likewise
        ''' leaves the style unchanged.
        ''' </summary>
        Public Sub ResetValue(p As RadProperty, Optional flags As ValueResetFlags = ValueResetFlags.Local)
        End Sub
    End Class

    Public Enum ValueResetFlags
        None = 0
        Local = 1
        All = 255
    End Enum

    Partial Public Class GridDataCellElement
        Inherits GridCellElement
        Public ReadOnly Property ContainsErrors As Boolean
            Get
                Return RowInfo IsNot Nothing AndAlso ColumnIndex >= 0 AndAlso Not String.IsNullOrEmpty(CType(RowInfo, DataGridViewRow).Cells(ColumnIndex).ErrorText)
            End Get
        End Property
        Friend Sub New(row As GridViewRowInfo, column As GridViewColumn, rowIndex As Integer, columnIndex As Integer, value As Object, style As DataGridViewCellStyle)
            MyBase.New(row, column, rowIndex, columnIndex, value, style)
        End Sub
    End Class

    Partial Public Class GridHeaderCellElement
        Inherits GridCellElement
        Friend Sub New(column As GridViewColumn, columnIndex As Integer, style As DataGridViewCellStyle)
            MyBase.New(Nothing, column, -1, columnIndex, If(column Is Nothing, Nothing, column.HeaderText), style)
        End Sub
    End Class

    Partial Public Class GridRowHeaderCellElement
        Inherits GridCellElement
        Friend Sub New(row As GridViewRowInfo, rowIndex As Integer, style As DataGridViewCellStyle)
            MyBase.New(row, Nothing, rowIndex, -1, Nothing, style)
        End Sub
    End Class

    Partial Public Class GridTableElement
        Inherits LightVisualElement
        Private ReadOnly _grid As RadGridView
        Friend Sub New(grid As RadGridView)
            _grid = grid
        End Sub
        Public Sub ScrollToRow(rowIndex As Integer)
            If rowIndex >= 0 AndAlso rowIndex < _grid.Rows.Count Then _grid.Rows(rowIndex).EnsureVisible()
        End Sub
        Public Sub ScrollToRow(row As GridViewRowInfo)
            If row IsNot Nothing Then row.EnsureVisible()
        End Sub
        Public Function GetCellElement(row As GridViewRowInfo, column As GridViewColumn) As GridCellElement
            If row Is Nothing OrElse column Is Nothing Then Return Nothing
            ' An element is made for any row and column, visible or not, and a new one on each
            ' call, whereas Telerik returns Nothing for a cell that is not on screen. The element
            ' writes into the cell's own style, so colours set on it stay with the cell.
            Dim cell = CType(row, DataGridViewRow).Cells(column.Index)
            Return New GridDataCellElement(row, column, row.Index, column.Index, cell.Value, cell.Style)
        End Function
    End Class

    '---------------------------------------------------------------- summaries

    Public Enum GridAggregateFunction
        None = 0
        Sum = 1
        Avg = 2
        Max = 3
        Min = 4
        Count = 5
        First = 6
        Last = 7
    End Enum

    ' One total of a summary row: Aggregate of the column named Name, shown through FormatString.
    Partial Public Class GridViewSummaryItem
        Public Property Name As String
        Public Property FormatString As String = "{0}"
        Public Property Aggregate As GridAggregateFunction
        Public Sub New()
        End Sub
        Public Sub New(name As String, formatString As String, aggregate As GridAggregateFunction)
            Me.Name = name
            Me.FormatString = formatString
            Me.Aggregate = aggregate
        End Sub

        ' The total over the rows shown.
        Public Function Evaluate(grid As RadGridView) As Object
            If Not grid.Columns.Contains(Name) Then Return Nothing
            Dim ci = grid.Columns(Name).Index
            Dim vals = grid.ChildRows.Select(Function(r) r.Cells(ci).Value).Where(Function(v) v IsNot Nothing AndAlso Not IsDBNull(v)).ToList()
            Select Case Aggregate
                Case GridAggregateFunction.Count : Return vals.Count
                Case GridAggregateFunction.First : Return vals.FirstOrDefault()
                Case GridAggregateFunction.Last : Return vals.LastOrDefault()
                Case GridAggregateFunction.None : Return Nothing
            End Select
            Dim nums = vals.Where(Function(v) IsNumeric(v)).Select(Function(v) CDec(v)).ToList()
            If nums.Count = 0 Then Return If(Aggregate = GridAggregateFunction.Sum, CObj(0D), Nothing)
            Select Case Aggregate
                Case GridAggregateFunction.Sum : Return nums.Sum()
                Case GridAggregateFunction.Avg : Return nums.Average()
                Case GridAggregateFunction.Max : Return nums.Max()
                Case GridAggregateFunction.Min : Return nums.Min()
            End Select
            Return Nothing
        End Function

        Public Function Text(grid As RadGridView) As String
            Dim v = Evaluate(grid)
            If v Is Nothing Then Return ""
            Try
                Return String.Format(If(String.IsNullOrEmpty(FormatString), "{0}", FormatString), v)
            Catch ex As FormatException
                Return v.ToString()
            End Try
        End Function
    End Class

    Partial Public Class GridViewSummaryRowItem
        Inherits List(Of GridViewSummaryItem)
        Public Sub New()
        End Sub
        Public Sub New(items As GridViewSummaryItem())
            AddRange(items)
        End Sub
    End Class

    ' The summary rows shown under the grid; the grid repaints its footer when they change.
    Partial Public Class GridViewSummaryRowItemCollection
        Inherits Collections.ObjectModel.Collection(Of GridViewSummaryRowItem)
        Private ReadOnly _grid As RadGridView
        Friend Sub New(grid As RadGridView)
            _grid = grid
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As GridViewSummaryRowItem)
            MyBase.InsertItem(index, item)
            _grid.SummariesChanged()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            _grid.SummariesChanged()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _grid.SummariesChanged()
        End Sub
    End Class

    ' A summary row as the view shows it.
    Partial Public Class GridViewSummaryRowInfo
        Inherits GridViewRowInfo
        Public ReadOnly Property SummaryRowItem As GridViewSummaryRowItem
        Public Property IsPinned As Boolean
        Public Property PinPosition As PinnedRowPosition = PinnedRowPosition.Bottom
        Friend Overrides ReadOnly Property Target As DataGridViewRow
            Get
                ' With no target row, Cells.Count is 0 and Cells(i) throws, so a summary row here
                ' has no cells to read its totals from, unlike Telerik's summary row.
                Return Nothing
            End Get
        End Property
        Friend Sub New(item As GridViewSummaryRowItem)
            SummaryRowItem = item
        End Sub
    End Class

    ' The view of the master template: new-row line, header row, summary rows.
    Partial Public Class GridViewInfo
        Private ReadOnly _grid As RadGridView
        Private ReadOnly _summaryRows As New Dictionary(Of GridViewSummaryRowItem, GridViewSummaryRowInfo)
        Friend Sub New(grid As RadGridView)
            _grid = grid
            TableAddNewRow = New GridViewNewRowInfo(grid)
            TableHeaderRow = New GridViewTableHeaderRowInfo(grid)
        End Sub
        Public ReadOnly Property TableAddNewRow As GridViewNewRowInfo
        Public ReadOnly Property TableHeaderRow As GridViewTableHeaderRowInfo
        Public ReadOnly Property CurrentRow As GridViewRowInfo
            Get
                Return _grid.CurrentRow
            End Get
        End Property
        Public ReadOnly Property Rows As GridViewRowCollection
            Get
                Return _grid.Rows
            End Get
        End Property
        Public ReadOnly Property ChildRows As IList(Of GridViewRowInfo)
            Get
                Return _grid.ChildRows
            End Get
        End Property
        Public ReadOnly Property ViewTemplate As GridViewTemplate
            Get
                Return _grid.MasterTemplate
            End Get
        End Property
        Public ReadOnly Property SummaryRows As IList(Of GridViewSummaryRowInfo)
            Get
                Dim l As New List(Of GridViewSummaryRowInfo)
                For Each s In _grid.SummaryRowsBottom
                    Dim info As GridViewSummaryRowInfo = Nothing
                    If Not _summaryRows.TryGetValue(s, info) Then
                        info = New GridViewSummaryRowInfo(s)
                        _summaryRows(s) = info
                    End If
                    l.Add(info)
                Next
                Return l
            End Get
        End Property
    End Class

    '---------------------------------------------------------------- editors

    ' The editor of the cell being edited, over the DataGridView's editing control.
    Partial Public MustInherit Class BaseInputEditor
        Public ReadOnly Property Control As Control
        Protected Sub New(c As Control)
            Control = c
        End Sub
        Public Overridable Property Value As Object
            Get
                ' Each editor here that does not override Value reads as its control's text. A
                ' drop-down editor therefore gives the shown text rather than the selected value
                ' that Telerik's RadDropDownListEditor returns, and a number or date comes back as
                ' a string.
                Return Control.Text
            End Get
            Set(v As Object)
                Control.Text = If(v Is Nothing, "", v.ToString())
            End Set
        End Property
        Public MustOverride ReadOnly Property EditorElement As RadItem
        Public Sub EndEdit()
            Dim g = TryCast(Control.Parent?.Parent, DataGridView)
            If g IsNot Nothing Then g.EndEdit()
        End Sub
    End Class

    Partial Public Class RadTextBoxEditorElement
        Inherits RadTextBoxElement
        Private ReadOnly _box As TextBox
        Public Event TextChanged As EventHandler
        Friend Sub New(box As TextBox)
            _box = box
            AddHandler box.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler box.TextChanged, Sub(s, e) RaiseEvent TextChanged(Me, e)
        End Sub
        Public Overrides Property Text As String
            Get
                Return _box.Text
            End Get
            Set(value As String)
                _box.Text = value
            End Set
        End Property
        Public Overrides Property TextAlign As HorizontalAlignment
            Get
                Return _box.TextAlign
            End Get
            Set(value As HorizontalAlignment)
                _box.TextAlign = value
            End Set
        End Property
        Public Property MaxLength As Integer
            Get
                Return _box.MaxLength
            End Get
            Set(value As Integer)
                _box.MaxLength = If(value <= 0, 32767, value)
            End Set
        End Property
        Public Property CharacterCasing As CharacterCasing
            Get
                Return _box.CharacterCasing
            End Get
            Set(value As CharacterCasing)
                _box.CharacterCasing = value
            End Set
        End Property
        Public ReadOnly Property TextBox As TextBox
            Get
                Return _box
            End Get
        End Property
        Public Sub SelectAll()
            _box.SelectAll()
        End Sub
    End Class

    Partial Public Class RadTextBoxEditor
        Inherits BaseInputEditor
        Private ReadOnly _element As RadTextBoxEditorElement
        Friend Sub New(box As TextBox)
            MyBase.New(box)
            _element = New RadTextBoxEditorElement(box)
        End Sub
        Public Overrides ReadOnly Property EditorElement As RadItem
            Get
                Return _element
            End Get
        End Property
        Public Property MaxLength As Integer
            Get
                Return _element.MaxLength
            End Get
            Set(value As Integer)
                _element.MaxLength = value
            End Set
        End Property
    End Class

    Partial Public Class RadDropDownListEditorElement
        Inherits RadDropDownListElement
        Private ReadOnly _box As ComboBox
        Public Event SelectedIndexChanged As Data.PositionChangedEventHandler
        Public Event SelectedValueChanged As EventHandler
        Friend Sub New(box As ComboBox)
            MyBase.New(box)
            _box = box
            AddHandler box.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler box.SelectedIndexChanged, Sub(s, e) RaiseEvent SelectedIndexChanged(Me, New Data.PositionChangedEventArgs(_box.SelectedIndex))
            AddHandler box.SelectedValueChanged, Sub(s, e) RaiseEvent SelectedValueChanged(Me, e)
        End Sub
        Public ReadOnly Property Items As New RadListDataItemCollection(_box)
        Public Property DataSource As Object
            Get
                Return _box.DataSource
            End Get
            Set(value As Object)
                _box.DataSource = value
            End Set
        End Property
        Public Property DisplayMember As String
            Get
                Return _box.DisplayMember
            End Get
            Set(value As String)
                _box.DisplayMember = value
            End Set
        End Property
        Public Property ValueMember As String
            Get
                Return _box.ValueMember
            End Get
            Set(value As String)
                _box.ValueMember = value
            End Set
        End Property
        Public Property SelectedIndex As Integer
            Get
                Return _box.SelectedIndex
            End Get
            Set(value As Integer)
                _box.SelectedIndex = value
            End Set
        End Property
        Public Property SelectedValue As Object
            Get
                Return _box.SelectedValue
            End Get
            Set(value As Object)
                _box.SelectedValue = value
            End Set
        End Property
        Public ReadOnly Property SelectedItem As RadListDataItem
            Get
                Return If(_box.SelectedIndex < 0, Nothing, Items(_box.SelectedIndex))
            End Get
        End Property
        Public Property DropDownStyle As RadDropDownStyle
            Get
                Return If(_box.DropDownStyle = ComboBoxStyle.DropDownList, RadDropDownStyle.DropDownList, RadDropDownStyle.DropDown)
            End Get
            Set(value As RadDropDownStyle)
                _box.DropDownStyle = If(value = RadDropDownStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property
        Public ReadOnly Property EditorElement As RadDropDownListEditorElement
            Get
                Return Me
            End Get
        End Property
    End Class

    Partial Public Class RadDropDownListEditor
        Inherits BaseInputEditor
        Private ReadOnly _element As RadDropDownListEditorElement
        Friend Sub New(box As ComboBox)
            MyBase.New(box)
            _element = New RadDropDownListEditorElement(box)
        End Sub
        Public Overrides ReadOnly Property EditorElement As RadItem
            Get
                Return _element
            End Get
        End Property
    End Class

    ' The check box of a cell being ticked; its Value is the cell's new value.
    Partial Public Class RadCheckBoxEditor
        Inherits BaseInputEditor
        Private ReadOnly _cell As DataGridViewCell
        Friend Sub New(cell As DataGridViewCell)
            MyBase.New(cell.DataGridView)
            _cell = cell
        End Sub
        Public Overrides Property Value As Object
            Get
                Return _cell.Value
            End Get
            Set(v As Object)
                _cell.Value = v
            End Set
        End Property
        Public Overrides ReadOnly Property EditorElement As RadItem
            Get
                Return Nothing
            End Get
        End Property
    End Class

    '---------------------------------------------------------------- event arguments

    Public Delegate Sub GridViewCellEventHandler(sender As Object, e As GridViewCellEventArgs)
    Public Delegate Sub GridViewCellCancelEventHandler(sender As Object, e As GridViewCellCancelEventArgs)
    Public Delegate Sub CellFormattingEventHandler(sender As Object, e As CellFormattingEventArgs)
    Public Delegate Sub CellValidatingEventHandler(sender As Object, e As CellValidatingEventArgs)
    Public Delegate Sub CellValidatedEventHandler(sender As Object, e As CellValidatedEventArgs)
    Public Delegate Sub GridViewDataErrorEventHandler(sender As Object, e As GridViewDataErrorEventArgs)
    Public Delegate Sub GridViewRowEventHandler(sender As Object, e As GridViewRowEventArgs)
    Public Delegate Sub GridViewRowCancelEventHandler(sender As Object, e As GridViewRowCancelEventArgs)
    Public Delegate Sub CurrentRowChangedEventHandler(sender As Object, e As CurrentRowChangedEventArgs)
    Public Delegate Sub ContextMenuOpeningEventHandler(sender As Object, e As ContextMenuOpeningEventArgs)
    Public Delegate Sub GridViewBindingCompleteEventHandler(sender As Object, e As GridViewBindingCompleteEventArgs)
    Public Delegate Sub GridViewCollectionChangedEventHandler(sender As Object, e As GridViewCollectionChangedEventArgs)

    Partial Public Class GridViewCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As GridViewRowInfo
        Public ReadOnly Property Column As GridViewColumn
        Public ReadOnly Property ActiveEditor As BaseInputEditor
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColumnIndex As Integer
        Public Sub New(row As GridViewRowInfo, column As GridViewColumn, editor As BaseInputEditor)
            Me.Row = row
            Me.Column = column
            ActiveEditor = editor
            RowIndex = If(row Is Nothing, -1, row.Index)
            ColumnIndex = If(column Is Nothing, -1, column.Index)
        End Sub
        Public ReadOnly Property Value As Object
            Get
                If Row Is Nothing OrElse Column Is Nothing OrElse Row.DataGridView Is Nothing Then Return Nothing
                Return CellValue(CType(Row, DataGridViewRow).Cells(Column.Index))
            End Get
        End Property
    End Class

    Partial Public Class GridViewCellCancelEventArgs
        Inherits GridViewCellEventArgs
        Public Property Cancel As Boolean
        Public Sub New(row As GridViewRowInfo, column As GridViewColumn, editor As BaseInputEditor)
            MyBase.New(row, column, editor)
        End Sub
    End Class

    Partial Public Class CellFormattingEventArgs
        Inherits EventArgs
        Public ReadOnly Property CellElement As GridCellElement
        Public Sub New(element As GridCellElement)
            CellElement = element
        End Sub
        Public ReadOnly Property Row As GridViewRowInfo
            Get
                Return CellElement.RowInfo
            End Get
        End Property
        Public ReadOnly Property Column As GridViewColumn
            Get
                Return CellElement.ColumnInfo
            End Get
        End Property
        Public ReadOnly Property RowIndex As Integer
            Get
                Return CellElement.RowIndex
            End Get
        End Property
        Public ReadOnly Property ColumnIndex As Integer
            Get
                Return CellElement.ColumnIndex
            End Get
        End Property
    End Class

    Partial Public Class CellValidatingEventArgs
        Inherits GridViewCellCancelEventArgs
        Public Property NewValue As Object
        Public ReadOnly Property OldValue As Object
        Public Sub New(row As GridViewRowInfo, column As GridViewColumn, newValue As Object, oldValue As Object, editor As BaseInputEditor)
            MyBase.New(row, column, editor)
            Me.NewValue = newValue
            Me.OldValue = oldValue
        End Sub
        Public Shadows ReadOnly Property Value As Object
            Get
                Return NewValue
            End Get
        End Property
    End Class

    Partial Public Class CellValidatedEventArgs
        Inherits GridViewCellEventArgs
        Public Sub New(row As GridViewRowInfo, column As GridViewColumn, editor As BaseInputEditor)
            MyBase.New(row, column, editor)
        End Sub
    End Class

    Partial Public Class GridViewDataErrorEventArgs
        Inherits GridViewCellCancelEventArgs
        Public ReadOnly Property Exception As Exception
        Public ReadOnly Property Context As DataGridViewDataErrorContexts
        Public Property ThrowException As Boolean
        Public Sub New(ex As Exception, row As GridViewRowInfo, column As GridViewColumn, context As DataGridViewDataErrorContexts)
            MyBase.New(row, column, Nothing)
            Exception = ex
            Me.Context = context
        End Sub
    End Class

    Partial Public Class GridViewRowEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As GridViewRowInfo
        Public Sub New(row As GridViewRowInfo)
            Me.Row = row
        End Sub
    End Class

    Partial Public Class GridViewRowCancelEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property Rows As GridViewRowInfo()
        Public Sub New(ParamArray rows As GridViewRowInfo())
            Me.Rows = rows
        End Sub
        Public ReadOnly Property Row As GridViewRowInfo
            Get
                Return If(Rows.Length > 0, Rows(0), Nothing)
            End Get
        End Property
    End Class

    Partial Public Class CurrentRowChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property OldRow As GridViewRowInfo
        Public ReadOnly Property CurrentRow As GridViewRowInfo
        Public Sub New(oldRow As GridViewRowInfo, currentRow As GridViewRowInfo)
            Me.OldRow = oldRow
            Me.CurrentRow = currentRow
        End Sub
    End Class

    Partial Public Class ContextMenuOpeningEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property ContextMenuProvider As Object
        Public Property ContextMenu As RadDropDownMenu
        Public Sub New(provider As Object, menu As RadDropDownMenu)
            ContextMenuProvider = provider
            ContextMenu = menu
        End Sub
    End Class

    Partial Public Class GridViewBindingCompleteEventArgs
        Inherits EventArgs
        Public ReadOnly Property ListChangedType As ListChangedType
        Public Sub New(t As ListChangedType)
            ListChangedType = t
        End Sub
    End Class

    Partial Public Class GridViewCollectionChangedEventArgs
        Inherits EventArgs
    End Class

End Namespace
