' Stands in for Telerik UI for WinForms: RadGridView on a Windows Forms DataGridView, with Telerik's
' rows/columns/current-row API and events (raised from the DataGridView's own), and its master template.
Imports System.ComponentModel

Namespace Telerik.WinControls.UI

    Partial Public Class RadGridView
        Inherits DataGridView

        Public Shadows Event CellBeginEdit As GridViewCellCancelEventHandler
        Public Shadows Event CellEndEdit As GridViewCellEventHandler
        Public Shadows Event CellClick As GridViewCellEventHandler
        Public Shadows Event CellDoubleClick As GridViewCellEventHandler
        Public Shadows Event CellFormatting As CellFormattingEventHandler
        Public Shadows Event CellMouseMove As MouseEventHandler
        Public Shadows Event CellValidating As CellValidatingEventHandler
        Public Shadows Event CellValidated As CellValidatedEventHandler
        Public Shadows Event CellValueChanged As GridViewCellEventHandler
        Public Shadows Event DataBindingComplete As GridViewBindingCompleteEventHandler
        Public Shadows Event DataError As GridViewDataErrorEventHandler
        Public Shadows Event UserAddedRow As GridViewRowEventHandler
        Public Shadows Event UserDeletingRow As GridViewRowCancelEventHandler
        Public Shadows Event UserDeletedRow As GridViewRowEventHandler
        Public Event UserAddingRow As GridViewRowCancelEventHandler
        Public Event BindingComplete As GridViewBindingCompleteEventHandler
        Public Event CellEditorInitialized As GridViewCellEventHandler
        Public Event ViewCellFormatting As CellFormattingEventHandler
        Public Event CurrentRowChanged As CurrentRowChangedEventHandler
        Public Event ContextMenuOpening As ContextMenuOpeningEventHandler
        Public Event SortChanged As GridViewCollectionChangedEventHandler
        Public Event ValueChanged As EventHandler

        Private _rows As GridViewRowCollection
        Private _columns As GridViewColumnCollection
        Private _template As GridViewTemplate
        Private _view As GridViewInfo
        Private _table As GridTableElement
        Private _summaries As GridViewSummaryRowItemCollection
        Private ReadOnly _editors As New Dictionary(Of Control, BaseInputEditor)
        Private ReadOnly _autoColumns As New List(Of DataGridViewColumn)
        Private _lastRow As GridViewRowInfo
        Private _rebinding As Boolean
        Private _windowRebinding As Boolean
        Private _generatingColumns As Boolean
        Friend KeepingColumns As Boolean
        Private _adding As DataGridViewRow
        Private _endingNewLine As Boolean
        Private _autoGenerate As Boolean = True
        Private _readOnly As Boolean
        Private _allowAdd As Boolean = True
        Private _allowDelete As Boolean = True
        Private _editor As BaseInputEditor
        Private _footer As Panel

        Public Sub New()
            MyBase.AutoGenerateColumns = False
            RowTemplate = New GridViewDataRowInfo()
            MyBase.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            MultiSelect = False
            BackgroundColor = SystemColors.Window
            AllowUserToResizeRows = False
            RowHeadersWidth = 24
            AddHandler HorizontalScrollBar.Scroll, AddressOf HorizontalBarScroll
            AddHandler MyBase.Columns.CollectionChanged, AddressOf ColumnsChanged
        End Sub

        '------------------------------------------------------------ rows, columns, current row

        Friend ReadOnly Property BaseRows As DataGridViewRowCollection
            Get
                Return MyBase.Rows
            End Get
        End Property

        Public Shadows ReadOnly Property Rows As GridViewRowCollection
            Get
                If _rows Is Nothing Then _rows = New GridViewRowCollection(Me)
                Return _rows
            End Get
        End Property

        Public Shadows ReadOnly Property Columns As GridViewColumnCollection
            Get
                If _columns Is Nothing Then _columns = New GridViewColumnCollection(Me)
                Return _columns
            End Get
        End Property

        Public ReadOnly Property MasterTemplate As GridViewTemplate
            Get
                If _template Is Nothing Then _template = New GridViewTemplate(Me)
                Return _template
            End Get
        End Property

        Public ReadOnly Property MasterView As GridViewInfo
            Get
                If _view Is Nothing Then _view = New GridViewInfo(Me)
                Return _view
            End Get
        End Property

        Public ReadOnly Property TableElement As GridTableElement
            Get
                If _table Is Nothing Then _table = New GridTableElement(Me)
                Return _table
            End Get
        End Property

        ' The rows as shown: in view order, without hidden rows and the new-row line.
        ' Kept until the rows change (added, removed, sorted, shown or hidden).
        Private _childRows As IList(Of GridViewRowInfo)
        Private _childBase As Integer

        Public ReadOnly Property ChildRows As IList(Of GridViewRowInfo)
            Get
                If _childRows Is Nothing OrElse _childBase <> MyBase.Rows.Count + 1000 * Rows.Count Then
                    _childRows = Rows.Where(Function(r) r.Visible).ToList().AsReadOnly()
                    _childBase = MyBase.Rows.Count + 1000 * Rows.Count
                End If
                Return _childRows
            End Get
        End Property

        Protected Overrides Sub OnRowsAdded(e As DataGridViewRowsAddedEventArgs)
            _childRows = Nothing
            MyBase.OnRowsAdded(e)
        End Sub

        ' Mono's DataView announces a row added through AddNew twice (at AddNew and again when it is
        ' committed), and the grid makes a row for each: once the list has told of an added item, the
        ' rows past its end, but for the new-row line, are dropped.
        Private _boundManager As CurrencyManager

        Private Sub WatchBoundList()
            Dim cm = If(MyBase.DataSource Is Nothing OrElse BindingContext Is Nothing, Nothing, TryCast(BindingContext(MyBase.DataSource, DataMember), CurrencyManager))
            If cm Is _boundManager Then Return
            If _boundManager IsNot Nothing Then RemoveHandler _boundManager.ListChanged, AddressOf BoundListChanged
            _boundManager = cm
            If cm IsNot Nothing Then AddHandler cm.ListChanged, AddressOf BoundListChanged
        End Sub

        Private Sub BoundListChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs)
            If e.ListChangedType = System.ComponentModel.ListChangedType.ItemAdded AndAlso IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf DropSurplusRows))
        End Sub

        Private Sub DropSurplusRows()
            If _boundManager Is Nothing OrElse MyBase.DataSource Is Nothing Then Return
            For i = MyBase.Rows.Count - 1 To _boundManager.Count Step -1
                If Not MyBase.Rows.SharedRow(i).IsNewRow AndAlso MyBase.Rows.SharedRow(i).DataBoundItem Is Nothing Then MyBase.Rows.RemoveAt(i)
            Next
        End Sub

        ' Telerik's grid (as .NET's) shows the rows left from the first once they fit in it after rows are taken away. Mono,
        ' moving the current cell off a row being removed, scrolled the rows to show the row it moved to, and kept that first
        ' shown row when the rows left fitted (no vertical bar): the rows were drawn from the second or third, the first ones
        ' hidden above the grid's top. When they do not fit, Telerik's grid shows as many as fit, with no empty space below while
        ' rows are hidden above: Mono kept its first shown row, and after a Delete of one of four rows only the last row and the
        ' add-new line were shown. The first shown row is brought up while the rows from it to the last fit.
        Protected Overrides Sub OnRowsRemoved(e As DataGridViewRowsRemovedEventArgs)
            _childRows = Nothing
            Dim below = Function(k As Integer) Enumerable.Range(k, MyBase.Rows.Count - k).Where(Function(i) (MyBase.Rows.GetRowState(i) And DataGridViewElementStates.Visible) <> 0).Sum(Function(i) MyBase.Rows.SharedRow(i).Height)
            Dim first = CInt(If(FirstRow?.GetValue(Me), 0)), shown = first
            While shown > 0 AndAlso below(shown - 1) + If(ColumnHeadersVisible, ColumnHeadersHeight, 0) + If(HorizontalScrollBar.Visible, HorizontalScrollBar.Height, 0) <= Height
                shown -= 1
            End While
            If shown < first Then FirstRow.SetValue(Me, shown) : VerticalScrollBar.Value = below(0) - below(shown)
            MyBase.OnRowsRemoved(e)
        End Sub

        Protected Overrides Sub OnRowStateChanged(rowIndex As Integer, e As DataGridViewRowStateChangedEventArgs)
            If e.StateChanged = DataGridViewElementStates.Visible Then _childRows = Nothing
            MyBase.OnRowStateChanged(rowIndex, e)
        End Sub

        Public Shadows Property CurrentRow As GridViewRowInfo
            Get
                Return TryCast(MyBase.CurrentRow, GridViewRowInfo)
            End Get
            Set(value As GridViewRowInfo)
                If value Is Nothing Then
                    MyBase.CurrentCell = Nothing
                Else
                    value.IsCurrent = True
                End If
            End Set
        End Property

        Public Property CurrentColumn As GridViewColumn
            Get
                Return If(MyBase.CurrentCell Is Nothing, Nothing, TryCast(MyBase.Columns(MyBase.CurrentCell.ColumnIndex), GridViewColumn))
            End Get
            Set(value As GridViewColumn)
                If value IsNot Nothing AndAlso MyBase.CurrentRow IsNot Nothing AndAlso value.Visible Then MyBase.CurrentCell = MyBase.CurrentRow.Cells(value.Index)
            End Set
        End Property

        ' The current cell as Telerik gives it (row, column, value).
        Public Shadows ReadOnly Property CurrentCell As GridDataCellElement
            Get
                Dim c = MyBase.CurrentCell
                If c Is Nothing Then Return Nothing
                Return New GridDataCellElement(RowAt(c.RowIndex), ColumnAt(c.ColumnIndex), c.RowIndex, c.ColumnIndex, c.Value, Nothing)
            End Get
        End Property

        Public Shadows ReadOnly Property SelectedRows As IList(Of GridViewRowInfo)
            Get
                Dim rows As IEnumerable = MyBase.SelectedRows
                ' In cell selection the row of a selected cell (the current row) counts as selected.
                If MyBase.SelectionMode = DataGridViewSelectionMode.CellSelect Then rows = MyBase.SelectedCells.Cast(Of DataGridViewCell)().Select(Function(c) c.OwningRow).Distinct()
                ' Telerik keeps the current row selected: before any row is clicked the current one is the selected row.
                If Not rows.Cast(Of Object)().Any() AndAlso MyBase.CurrentRow IsNot Nothing Then rows = {MyBase.CurrentRow}
                Return rows.OfType(Of GridViewRowInfo)().Where(Function(r) Not r.IsNewRow).OrderBy(Function(r) r.Index).ToList().AsReadOnly()
            End Get
        End Property

        Public Shadows Property RowCount As Integer
            Get
                Return Rows.Count
            End Get
            Set(value As Integer)
                While Rows.Count > value
                    Rows.RemoveAt(Rows.Count - 1)
                End While
                While Rows.Count < value
                    Rows.Add()
                End While
            End Set
        End Property

        Public Shadows Property ColumnCount As Integer
            Get
                Return MyBase.Columns.Count
            End Get
            Set(value As Integer)
                While MyBase.Columns.Count > value
                    MyBase.Columns.RemoveAt(MyBase.Columns.Count - 1)
                End While
                While MyBase.Columns.Count < value
                    MyBase.Columns.Add(New GridViewTextBoxColumn("Column" & (MyBase.Columns.Count + 1)))
                End While
            End Set
        End Property

        Friend ReadOnly Property AddingRowIndex As Integer
            Get
                If _adding Is Nothing OrElse _adding.DataGridView IsNot Me OrElse _adding.Index < 0 Then Return -1
                Return _adding.Index
            End Get
        End Property

        Friend Function BoundList() As IBindingList
            Dim cm = TryCast(BindingContext(DataSource, DataMember), CurrencyManager)
            Dim l = TryCast(cm?.List, IBindingList)
            If l Is Nothing Then Throw New NotSupportedException("The grid's data source is not a binding list.")
            Return l
        End Function

        '------------------------------------------------------------ Telerik settings

        Public Shadows Property AutoGenerateColumns As Boolean
            Get
                Return _autoGenerate
            End Get
            Set(value As Boolean)
                _autoGenerate = value
            End Set
        End Property

        Public Shadows Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value
                MyBase.ReadOnly = value
                ApplyAllow()
            End Set
        End Property

        Public Property AllowAddNewRow As Boolean
            Get
                Return _allowAdd
            End Get
            Set(value As Boolean)
                _allowAdd = value
                ApplyAllow()
            End Set
        End Property

        Public Property AllowDeleteRow As Boolean
            Get
                Return _allowDelete
            End Get
            Set(value As Boolean)
                _allowDelete = value
                ApplyAllow()
            End Set
        End Property

        Private Sub ApplyAllow()
            AllowUserToAddRows = _allowAdd AndAlso Not _readOnly
            AllowUserToDeleteRows = _allowDelete AndAlso Not _readOnly
        End Sub

        Public Property AllowEditRow As Boolean
            Get
                Return Not _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = Not value
                MyBase.ReadOnly = Not value
            End Set
        End Property

        Public Shadows Property SelectionMode As GridViewSelectionMode
            Get
                Return If(MyBase.SelectionMode = DataGridViewSelectionMode.FullRowSelect, GridViewSelectionMode.FullRowSelect, GridViewSelectionMode.CellSelect)
            End Get
            Set(value As GridViewSelectionMode)
                MyBase.SelectionMode = If(value = GridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
            End Set
        End Property

        Public Shadows Property AutoSizeColumnsMode As GridViewAutoSizeColumnsMode
            Get
                Return If(MyBase.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, GridViewAutoSizeColumnsMode.Fill, GridViewAutoSizeColumnsMode.None)
            End Get
            Set(value As GridViewAutoSizeColumnsMode)
                MyBase.AutoSizeColumnsMode = If(value = GridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            End Set
        End Property

        Public Property AutoSizeRows As Boolean
            Get
                Return AutoSizeRowsMode <> DataGridViewAutoSizeRowsMode.None
            End Get
            Set(value As Boolean)
                AutoSizeRowsMode = If(value, DataGridViewAutoSizeRowsMode.AllCells, DataGridViewAutoSizeRowsMode.None)
            End Set
        End Property

        Public Property BeginEditMode As RadGridViewBeginEditMode
            Get
                Select Case EditMode
                    Case DataGridViewEditMode.EditOnEnter : Return RadGridViewBeginEditMode.BeginEditOnClick
                    Case DataGridViewEditMode.EditOnF2 : Return RadGridViewBeginEditMode.BeginEditOnF2
                    Case DataGridViewEditMode.EditProgrammatically : Return RadGridViewBeginEditMode.BeginEditProgrammatically
                    Case DataGridViewEditMode.EditOnKeystroke : Return RadGridViewBeginEditMode.BeginEditOnKeystroke
                End Select
                Return RadGridViewBeginEditMode.BeginEditOnKeystrokeOrF2
            End Get
            Set(value As RadGridViewBeginEditMode)
                Select Case value
                    Case RadGridViewBeginEditMode.BeginEditOnClick : EditMode = DataGridViewEditMode.EditOnEnter
                    Case RadGridViewBeginEditMode.BeginEditOnF2 : EditMode = DataGridViewEditMode.EditOnF2
                    Case RadGridViewBeginEditMode.BeginEditProgrammatically : EditMode = DataGridViewEditMode.EditProgrammatically
                    Case RadGridViewBeginEditMode.BeginEditOnKeystroke : EditMode = DataGridViewEditMode.EditOnKeystroke
                    Case Else : EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
                End Select
            End Set
        End Property

        Public Property EnableSorting As Boolean
            Get
                Return MasterTemplate.EnableSorting
            End Get
            Set(value As Boolean)
                MasterTemplate.EnableSorting = value
            End Set
        End Property

        Public Property AllowAutoSizeColumns As Boolean
        Public Property AllowDragToGroup As Boolean
        Public Property AllowMultiColumnSorting As Boolean
        Public Property ShowGroupPanel As Boolean = True
        Public Property EnableGrouping As Boolean = True
        Public Property HideSelection As Boolean
        Public Property AllowColumnReorder As Boolean
            Get
                Return AllowUserToOrderColumns
            End Get
            Set(value As Boolean)
                AllowUserToOrderColumns = value
            End Set
        End Property
        Public Property ShowRowHeaderColumn As Boolean
            Get
                Return RowHeadersVisible
            End Get
            Set(value As Boolean)
                RowHeadersVisible = value
            End Set
        End Property

        Public ReadOnly Property SummaryRowsBottom As GridViewSummaryRowItemCollection
            Get
                If _summaries Is Nothing Then _summaries = New GridViewSummaryRowItemCollection(Me)
                Return _summaries
            End Get
        End Property

        Public Sub BestFitColumns()
            AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End Sub

        Public Sub BestFitColumns(mode As BestFitColumnMode)
            Select Case mode
                Case BestFitColumnMode.DisplayedCells, BestFitColumnMode.DisplayedDataCells
                    AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
                Case BestFitColumnMode.HeaderCells
                    AutoResizeColumns(DataGridViewAutoSizeColumnsMode.ColumnHeader)
                Case Else
                    AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            End Select
        End Sub

        Public Overloads Function BeginEdit() As Boolean
            Return MyBase.BeginEdit(True)
        End Function

        Public Sub BeginUpdate()
            SuspendLayout()
        End Sub

        Public Sub EndUpdate()
            ResumeLayout()
            Invalidate()
        End Sub

        Public Sub EndUpdate(performUpdate As Boolean)
            EndUpdate()
        End Sub

        Public ReadOnly Property ActiveEditor As BaseInputEditor
            Get
                Return If(IsCurrentCellInEditMode, _editor, Nothing)
            End Get
        End Property

        '------------------------------------------------------------ columns made from the data source

        ' Telerik makes a column for each field of the source that no column shows yet.
        Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
            GenerateColumns()
            MyBase.OnDataSourceChanged(e)
        End Sub

        ' While a new source is bound, Telerik raises CurrentRowChanged for the new current row only, not for none.
        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(value As Object)
                _rebinding = True
                Try
                    MyBase.DataSource = value
                Finally
                    _rebinding = False
                    If _selectionChangedWhileBinding Then _selectionChangedWhileBinding = False : OnSelectionChanged(EventArgs.Empty)
                End Try
            End Set
        End Property

        ' Telerik raises SelectionChanged once the new source is bound, not while its columns are being made.
        Private _selectionChangedWhileBinding As Boolean
        Protected Overrides Sub OnSelectionChanged(e As EventArgs)
            If _rebinding Then _selectionChangedWhileBinding = True : Return
            MyBase.OnSelectionChanged(e)
        End Sub

        ' Mono's grid also rebinds when its window is made or destroyed (a form shown or closed): no row change to none then either.
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            _windowRebinding = True
            Try
                MyBase.OnHandleCreated(e)
            Finally
                _windowRebinding = False
            End Try
        End Sub

        Protected Overrides Sub OnHandleDestroyed(e As EventArgs)
            _windowRebinding = True
            MyBase.OnHandleDestroyed(e)
        End Sub

        Protected Overrides Sub OnDataMemberChanged(e As EventArgs)
            GenerateColumns()
            MyBase.OnDataMemberChanged(e)
        End Sub

        Private Sub GenerateColumns()
            If KeepingColumns Then Return
            For Each c In _autoColumns
                If MyBase.Columns.Contains(c) Then MyBase.Columns.Remove(c)
            Next
            _autoColumns.Clear()
            If Not _autoGenerate OrElse DataSource Is Nothing Then Return
            Dim props = BindingLists.ItemProperties(DataSource, DataMember)
            ' Telerik raises CurrentRowChanged once the columns stand, not while each one is added.
            _generatingColumns = True
            Try
                AddColumns(props)
            Finally
                _generatingColumns = False
            End Try
            Dim now = CurrentRow
            If now IsNot _lastRow AndAlso now IsNot Nothing Then
                Dim old = _lastRow
                _lastRow = now
                RaiseEvent CurrentRowChanged(Me, New CurrentRowChangedEventArgs(old, now))
            End If
        End Sub

        Private Sub AddColumns(props As PropertyDescriptorCollection)
            For Each p As PropertyDescriptor In props
                If GetType(IList).IsAssignableFrom(p.PropertyType) OrElse GetType(IListSource).IsAssignableFrom(p.PropertyType) Then Continue For
                If MyBase.Columns.Cast(Of DataGridViewColumn)().Any(Function(c) String.Equals(c.DataPropertyName, p.Name, StringComparison.OrdinalIgnoreCase)) Then Continue For
                Dim t = If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
                Dim col As GridViewDataColumn
                If t Is GetType(Boolean) Then
                    col = New GridViewCheckBoxColumn()
                ElseIf t Is GetType(DateTime) Then
                    col = New GridViewDateTimeColumn()
                ElseIf t Is GetType(Decimal) OrElse t Is GetType(Double) OrElse t Is GetType(Single) Then
                    col = New GridViewDecimalColumn()
                Else
                    col = New GridViewTextBoxColumn()
                End If
                col.ValueType = t
                col.Name = p.Name
                col.FieldName = p.Name
                col.HeaderText = p.DisplayName
                col.ReadOnly = p.IsReadOnly
                If MyBase.Columns.Contains(p.Name) Then col.Name = ""
                MyBase.Columns.Add(col)
                _autoColumns.Add(col)
            Next
        End Sub

        '------------------------------------------------------------ events, from the DataGridView's own

        Private Function RowAt(index As Integer) As GridViewRowInfo
            If index < 0 OrElse index >= MyBase.Rows.Count Then Return Nothing
            Return TryCast(MyBase.Rows(index), GridViewRowInfo)
        End Function

        Private Function ColumnAt(index As Integer) As GridViewColumn
            If index < 0 OrElse index >= MyBase.Columns.Count Then Return Nothing
            Return TryCast(MyBase.Columns(index), GridViewColumn)
        End Function

        Private Function CellArgs(row As Integer, col As Integer) As GridViewCellEventArgs
            Return New GridViewCellEventArgs(RowAt(row), ColumnAt(col), ActiveEditor)
        End Function

        Protected Overrides Sub OnCellBeginEdit(e As DataGridViewCellCancelEventArgs)
            MyBase.OnCellBeginEdit(e)
            If IsAddingStart(e.RowIndex) AndAlso AddingRowIndex <> e.RowIndex Then
                If Not CommitAdding() Then
                    e.Cancel = True
                    BackToAdding()
                    Return
                End If
                _adding = MyBase.Rows(e.RowIndex)
            End If
            Dim a As New GridViewCellCancelEventArgs(RowAt(e.RowIndex), ColumnAt(e.ColumnIndex), Nothing)
            RaiseEvent CellBeginEdit(Me, a)
            If a.Cancel Then e.Cancel = True
        End Sub

        ' The editing control gets the column's limits, then CellEditorInitialized sees its editor.
        Protected Overrides Sub OnEditingControlShowing(e As DataGridViewEditingControlShowingEventArgs)
            MyBase.OnEditingControlShowing(e)
            Dim ed As BaseInputEditor = Nothing
            If Not _editors.TryGetValue(e.Control, ed) Then
                If TypeOf e.Control Is TextBox Then
                    ed = New RadTextBoxEditor(CType(e.Control, TextBox))
                    AddHandler e.Control.TextChanged, Sub(s, a) If IsCurrentCellInEditMode Then RaiseEvent ValueChanged(Me, EventArgs.Empty)
                ElseIf TypeOf e.Control Is ComboBox Then
                    ed = New RadDropDownListEditor(CType(e.Control, ComboBox))
                    AddHandler CType(e.Control, ComboBox).SelectedIndexChanged, Sub(s, a) If IsCurrentCellInEditMode Then RaiseEvent ValueChanged(Me, EventArgs.Empty)
                End If
                If ed IsNot Nothing Then _editors(e.Control) = ed
            End If
            _editor = ed
            Dim col = CurrentColumn
            Dim tb = TryCast(e.Control, TextBox)
            If tb IsNot Nothing AndAlso col IsNot Nothing Then tb.MaxLength = If(col.MaxLength > 0, col.MaxLength, 32767)
            ' Telerik's drop-down editor opens on the cell's value (none picked on an empty cell), so a list closed
            ' without a pick leaves the cell as it was; Mono binds the box to the column's list and leaves on it the
            ' list's current item (the first, or the one picked last), which it then writes into the cell. Set to none,
            ' Mono's bound box moves the list to its first item and shows it: none is set once more.
            Dim cb = TryCast(e.Control, ComboBox)
            If cb IsNot Nothing AndAlso MyBase.CurrentCell IsNot Nothing Then
                Dim i = cb.FindStringExact(Convert.ToString(MyBase.CurrentCell.FormattedValue))
                cb.SelectedIndex = i : cb.SelectedIndex = i
            End If
            If ed IsNot Nothing Then RaiseEvent CellEditorInitialized(Me, New GridViewCellEventArgs(CurrentRow, col, ed))
        End Sub

        Protected Overrides Sub OnCellEndEdit(e As DataGridViewCellEventArgs)
            MyBase.OnCellEndEdit(e)
            ' Mono moves on to a fresh new-row line once a cell of the new line is ended; that move
            ' does not leave the row being added.
            _endingNewLine = e.RowIndex = AddingRowIndex AndAlso e.RowIndex = NewRowIndex
            ' On a bound grid Mono puts that cell's value into the row only after this event, and then steps onto the
            ' fresh line; Telerik tells of the end with the value in the new row, which stays current.
            ' Telerik's add-new line whose editor closes with nothing picked or typed (its other shown cells empty) stays the
            ' add-new line, and a click elsewhere goes there: no move back to it, the row Mono makes of it is dropped (CommitAdding).
            Dim blank = _endingNewLine AndAlso _editor IsNot Nothing AndAlso _editor.Control.Text = "" AndAlso Not _adding.Cells.Cast(Of DataGridViewCell)().Any(Function(x) x.OwningColumn.Visible AndAlso Convert.ToString(x.Value) <> "")
            _editor = Nothing
            If _endingNewLine AndAlso MyBase.DataSource IsNot Nothing AndAlso Not blank Then
                Dim r = _adding, c = e.ColumnIndex
                BeginInvoke(New MethodInvoker(Sub()
                                                  If r.DataGridView IsNot Me OrElse r.Index < 0 Then Return
                                                  If MyBase.CurrentCell Is Nothing OrElse MyBase.CurrentCell.RowIndex <> r.Index Then MyBase.CurrentCell = r.Cells(c)
                                                  RaiseEvent CellEndEdit(Me, CellArgs(r.Index, c))
                                              End Sub))
                Return
            End If
            RaiseEvent CellEndEdit(Me, CellArgs(e.RowIndex, e.ColumnIndex))
        End Sub

        Protected Overrides Sub OnCellClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellClick(e)
            RaiseEvent CellClick(Me, CellArgs(e.RowIndex, e.ColumnIndex))
        End Sub

        Protected Overrides Sub OnCellDoubleClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellDoubleClick(e)
            RaiseEvent CellDoubleClick(Me, CellArgs(e.RowIndex, e.ColumnIndex))
        End Sub

        Protected Overrides Sub OnCellMouseMove(e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseMove(e)
            RaiseEvent CellMouseMove(Me, New MouseEventArgs(e.Button, e.Clicks, e.X, e.Y, e.Delta))
        End Sub

        ' The column's FormatString shapes the text; CellFormatting then styles data cells and
        ' ViewCellFormatting every cell.
        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            Dim col = ColumnAt(e.ColumnIndex)
            If col IsNot Nothing AndAlso col.FormatString.Length > 0 AndAlso e.Value IsNot Nothing AndAlso Not IsDBNull(e.Value) Then
                Try
                    e.Value = String.Format(col.FormatString, e.Value)
                    e.FormattingApplied = True
                Catch ex As FormatException
                End Try
            End If
            Dim row = RowAt(e.RowIndex)
            Dim el As New GridDataCellElement(row, col, e.RowIndex, e.ColumnIndex, If(row Is Nothing, Nothing, CType(row, DataGridViewRow).Cells(e.ColumnIndex).Value), e.CellStyle)
            Dim a As New CellFormattingEventArgs(el)
            RaiseEvent CellFormatting(Me, a)
            RaiseEvent ViewCellFormatting(Me, a)
        End Sub

        Protected Overrides Sub OnCellValidating(e As DataGridViewCellValidatingEventArgs)
            MyBase.OnCellValidating(e)
            Dim row = RowAt(e.RowIndex)
            Dim old = If(row Is Nothing, Nothing, CType(row, DataGridViewRow).Cells(e.ColumnIndex).Value)
            Dim nv As Object = If(IsCurrentCellInEditMode, e.FormattedValue, old)
            Dim a As New CellValidatingEventArgs(row, ColumnAt(e.ColumnIndex), nv, old, ActiveEditor)
            RaiseEvent CellValidating(Me, a)
            If a.Cancel Then e.Cancel = True
        End Sub

        Protected Overrides Sub OnCellValidated(e As DataGridViewCellEventArgs)
            MyBase.OnCellValidated(e)
            RaiseEvent CellValidated(Me, New CellValidatedEventArgs(RowAt(e.RowIndex), ColumnAt(e.ColumnIndex), ActiveEditor))
        End Sub

        Protected Overrides Sub OnCellValueChanged(e As DataGridViewCellEventArgs)
            MyBase.OnCellValueChanged(e)
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then RaiseEvent CellValueChanged(Me, CellArgs(e.RowIndex, e.ColumnIndex))
            If _footer IsNot Nothing Then _footer.Invalidate()
        End Sub

        ' A check box takes its new value at once, as Telerik's does, and tells it with its editor as sender.
        Protected Overrides Sub OnCurrentCellDirtyStateChanged(e As EventArgs)
            MyBase.OnCurrentCellDirtyStateChanged(e)
            If IsCurrentCellDirty AndAlso TypeOf MyBase.CurrentCell Is DataGridViewCheckBoxCell Then
                CommitEdit(DataGridViewDataErrorContexts.Commit)
                RaiseEvent ValueChanged(New RadCheckBoxEditor(MyBase.CurrentCell), EventArgs.Empty)
            End If
        End Sub

        ' Mono's check box only marks its cell dirty (no CurrentCellDirtyStateChanged): a click on it is taken the same way.
        Protected Overrides Sub OnCellContentClick(e As DataGridViewCellEventArgs)
            MyBase.OnCellContentClick(e)
            If IsCurrentCellInEditMode AndAlso TypeOf MyBase.CurrentCell Is DataGridViewCheckBoxCell Then
                CommitEdit(DataGridViewDataErrorContexts.Commit)
                RaiseEvent ValueChanged(New RadCheckBoxEditor(MyBase.CurrentCell), EventArgs.Empty)
            End If
        End Sub

        ' Mono binds the rows again when the first of the columns made from a new source is added,
        ' and tells that binding complete; Telerik tells it once, when all the columns stand.
        Protected Overrides Sub OnDataBindingComplete(e As DataGridViewBindingCompleteEventArgs)
            _childRows = Nothing
            If _generatingColumns Then Return
            WatchBoundList()
            MyBase.OnDataBindingComplete(e)
            Dim a As New GridViewBindingCompleteEventArgs(e.ListChangedType)
            RaiseEvent DataBindingComplete(Me, a)
            RaiseEvent BindingComplete(Me, a)
            If _footer IsNot Nothing Then _footer.Invalidate()
        End Sub

        ' An error nobody handles is dropped (the cell keeps its old value).
        Protected Overrides Sub OnDataError(displayErrorDialogIfNoHandler As Boolean, e As DataGridViewDataErrorEventArgs)
            Dim a As New GridViewDataErrorEventArgs(e.Exception, RowAt(e.RowIndex), ColumnAt(e.ColumnIndex), e.Context)
            RaiseEvent DataError(Me, a)
            e.ThrowException = a.ThrowException
            e.Cancel = a.Cancel OrElse (e.Context And DataGridViewDataErrorContexts.Commit) <> 0
        End Sub

        Protected Overrides Sub OnUserDeletingRow(e As DataGridViewRowCancelEventArgs)
            MyBase.OnUserDeletingRow(e)
            Dim a As New GridViewRowCancelEventArgs(TryCast(e.Row, GridViewRowInfo))
            RaiseEvent UserDeletingRow(Me, a)
            If a.Cancel Then e.Cancel = True
        End Sub

        ' The new-row line itself is not a user row (Mono reports it when a new line is left empty).
        Protected Overrides Sub OnUserDeletedRow(e As DataGridViewRowEventArgs)
            MyBase.OnUserDeletedRow(e)
            If e.Row Is Nothing OrElse e.Row.IsNewRow OrElse e.Row.Index < 0 OrElse e.Row.Index = NewRowIndex Then Return
            RaiseEvent UserDeletedRow(Me, New GridViewRowEventArgs(TryCast(e.Row, GridViewRowInfo)))
            If _footer IsNot Nothing Then _footer.Invalidate()
        End Sub

        ' Mono's DataGridView adds the list's new item (CurrencyManager.AddNew) whenever the current
        ' cell lands on the new-row line, and two of its own moves land there again: the position
        ' change of that AddNew (its current cell is still the removed line, so it cancels and adds
        ' anew) and the end of a cell edit in the new row (it commits the row and steps onto the next
        ' line). Either gave a second, empty row per typed row. An item is added only when the move
        ' that the user made targets the new-row line, from no current cell.
        Private _moveTarget As Integer = -2

        ' Telerik's add-new line is one row until the current row leaves it: a move between its cells, and an edit ended or cancelled
        ' in it, are as on any row, and the row being added stays current and being added. Mono takes each of them for the end of
        ' its new row (new_row_editing, NewRowIndex): a move cancels the row under the move (its cell then entered was of a row
        ' taken away), an ended edit commits the row and steps onto a fresh line (a click into another of its cells left a blank row,
        ' which Save stored), and Escape cancels it and moves back to the list's position, which an emptied list no longer has
        ' (CancelEdit: no current cell, the program's close question). For those steps Mono's new-row line is held off: its
        ' AllowUserToAddRows reads False (NewRowIndex -1) while the step is made.
        Private Shared ReadOnly NewRowEditing As Reflection.FieldInfo = GetType(DataGridView).GetField("new_row_editing", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Private Shared ReadOnly AllowAdding As Reflection.FieldInfo = GetType(DataGridView).GetField("allowUserToAddRows", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Private Shared ReadOnly PrepareLine As Reflection.MethodInfo = GetType(DataGridView).GetMethod("PrepareEditingRow", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

        ' The current cell is on the row Mono adds (the list's new item) for the add-new line of a bound grid.
        Private Function InLine() As Boolean
            Dim c = MyBase.CurrentCell
            Return NewRowEditing IsNot Nothing AndAlso AllowAdding IsNot Nothing AndAlso PrepareLine IsNot Nothing AndAlso MyBase.DataSource IsNot Nothing AndAlso c IsNot Nothing AndAlso c.RowIndex = NewRowIndex AndAlso CBool(NewRowEditing.GetValue(Me))
        End Function

        Private Function WithinLine(Of T)(stepTaken As Func(Of T)) As T
            AllowAdding.SetValue(Me, False)
            Try
                Return stepTaken()
            Finally
                AllowAdding.SetValue(Me, True)
            End Try
        End Function

        ' Nothing typed or picked in the line: no shown cell holds a value (the cell being edited: its editor shows none). Mono reads
        ' every cell of its new-row line as empty: they are read with the line held off.
        Private Function LineBlank() As Boolean
            Dim c = MyBase.CurrentCell
            Return WithinLine(Function() Not c.OwningRow.Cells.Cast(Of DataGridViewCell)().Any(Function(x) x.OwningColumn.Visible AndAlso Convert.ToString(If(x Is c AndAlso IsCurrentCellInEditMode, x.EditedFormattedValue, x.Value)) <> ""))
        End Function

        ' An edit in the line ends as on any row; one with nothing typed or picked is cancelled: Telerik writes no value the user did
        ' not give, and Mono wrote the empty text, which an amount cell refused (DataError; Mono then ended the list's new item).
        Private Sub EndLineEdit()
            If Not IsCurrentCellInEditMode Then Return
            Dim typed = Convert.ToString(MyBase.CurrentCell.EditedFormattedValue) <> ""
            WithinLine(Function() If(typed, EndEdit(), MyBase.CancelEdit()))
        End Sub

        ' A value typed or picked in the line, its edit ended, makes it a row added to the source (UserAddingRow may refuse it, then
        ' UserAddedRow; the add-new line below it), as Mono's end of an edit in its new row did; the current cell stays where the step
        ' put it (Mono stepped onto the fresh line, and a move back followed). The list's item is ended while Mono still holds the
        ' row as its new row, before its fresh line is made: the DataView's second word of it (see DropSurplusRows) then makes a
        ' row above that line, which is dropped.
        Private Sub LineTaken()
            If IsCurrentCellInEditMode OrElse Not InLine() OrElse LineBlank() Then Return
            Dim r = CType(MyBase.CurrentRow, GridViewRowInfo)
            Dim a As New GridViewRowCancelEventArgs(r)
            If WithinLine(Function()
                              RaiseEvent UserAddingRow(Me, a)
                              Return a.Cancel
                          End Function) Then Return
            Dim item = TryCast(MyBase.CurrentRow.DataBoundItem, DataRowView)
            If item IsNot Nothing AndAlso item.IsNew Then item.EndEdit()
            NewRowEditing.SetValue(Me, False)
            PrepareLine.Invoke(Me, {False, False})
            DropSurplusRows()
            _adding = Nothing
            RaiseEvent UserAddedRow(Me, New GridViewRowEventArgs(r))
            If _footer IsNot Nothing Then _footer.Invalidate()
        End Sub

        ' The current row leaves the add-new line: Telerik drops a line with nothing typed or picked (its source gets no row): the
        ' list's item Mono began for it is taken back once the current cell has left it as from any row, and Mono's line is made
        ' again below the rows.
        Private Sub LeaveLine()
            EndLineEdit()
            If IsCurrentCellInEditMode Then Return
            If Not LineBlank() Then
                LineTaken()
                Return
            End If
            Dim item = TryCast(MyBase.CurrentRow.DataBoundItem, DataRowView)
            _adding = Nothing
            NewRowEditing.SetValue(Me, False)
            Try
                MyBase.CurrentCell = Nothing
            Finally
                NewRowEditing.SetValue(Me, True)
            End Try
            If item IsNot Nothing AndAlso item.IsNew Then item.CancelEdit()
            NewRowEditing.SetValue(Me, False)
            PrepareLine.Invoke(Me, {False, False})
        End Sub

        Protected Overrides Function SetCurrentCellAddressCore(columnIndex As Integer, rowIndex As Integer, setAnchorCellAddress As Boolean, validateCurrentCell As Boolean, throughMouseClick As Boolean) As Boolean
            Dim outer As Boolean = _moveTarget = -2
            If outer Then _moveTarget = rowIndex
            Try
                If InLine() AndAlso rowIndex = MyBase.CurrentCell.RowIndex AndAlso columnIndex <> MyBase.CurrentCell.ColumnIndex Then
                    EndLineEdit()
                    If IsCurrentCellInEditMode Then Return False
                    LineTaken()
                End If
                If InLine() AndAlso rowIndex = MyBase.CurrentCell.RowIndex Then Return WithinLine(Function() MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick))
                If InLine() Then LeaveLine()
                ' Telerik's click on a cell of the add-new line makes that cell current, the columns seen kept. Mono, moving onto its
                ' new-row line, adds the list's new item, whose position change (the current cell let go: see OnUserAddedRow) put
                ' the current cell on the line's first cell and scrolled the columns back to it: keys typed went there.
                Dim view = {HorizontalScrollBar.Value, FirstColumn?.GetValue(Me)}
                If Not MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick) Then Return False
                If throughMouseClick AndAlso InLine() AndAlso MyBase.CurrentCell.ColumnIndex <> columnIndex AndAlso FirstColumn IsNot Nothing Then
                    WithinLine(Function() MyBase.SetCurrentCellAddressCore(columnIndex, MyBase.CurrentCell.RowIndex, setAnchorCellAddress, validateCurrentCell, False))
                    HorizontalScrollBar.Value = CInt(view(0)) : FirstColumn.SetValue(Me, view(1))
                End If
                Return True
            Finally
                If outer Then _moveTarget = -2
            End Try
        End Function

        ' A click moves to the cell clicked: Mono's press first ends the edit of a new-row cell, which steps onto the next
        ' line on its own (an empty row was added below the row typed, and kept); Telerik's click leaves the row being added
        ' only when the cell clicked lies outside it.
        ' Telerik's click goes to the cell under the pointer: Mono's press ends the edit before it looks the cell up, and a new
        ' row so ended was scrolled back to its first cell (the hidden columns counted): the columns seen are kept. So are the
        ' rows seen: the step onto the fresh new-row line scrolled the rows by one, and the click took the row below.
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            ' Telerik's grid takes the focus when pressed, and keys typed next reach the cell clicked. Mono's press left it where it was:
            ' nowhere once a message shown from a key typed in the grid's editor had closed (the form still counting the grid active).
            If Not ContainsFocus AndAlso CanFocus Then Focus()
            Dim outer As Boolean = _moveTarget = -2
            If outer Then _moveTarget = HitTest(e.X, e.Y).RowIndex
            Try
                ' A click on a cell of the add-new line is a step within it; a click off it, or on its row header, leaves it (the header's
                ' row is then made current below: the row the line became, or the line again when it was dropped blank).
                Dim hit = HitTest(e.X, e.Y)
                If InLine() AndAlso hit.RowIndex = MyBase.CurrentCell.RowIndex AndAlso hit.ColumnIndex >= 0 Then
                    If hit.ColumnIndex <> MyBase.CurrentCell.ColumnIndex Then EndLineEdit() : LineTaken()
                    If InLine() Then
                        WithinLine(Function()
                                       MyBase.OnMouseDown(e)
                                       Return True
                                   End Function)
                        Return
                    End If
                End If
                Dim view = {HorizontalScrollBar.Value, FirstColumn?.GetValue(Me), VerticalScrollBar.Value, FirstRow?.GetValue(Me)}, left = InLine()
                Dim col As Integer = If(MyBase.CurrentCell?.ColumnIndex, FirstDisplayedScrollingColumnIndex)
                ' Telerik's current column is one shown: Mono left the current cell on a column hidden once the list was filled (the
                ' program's key columns come first), and refused it for the row clicked ("cell is not visible"); the first column seen is taken.
                ' A list with no columns (the program leaves an empty one unbound) has none: Mono still gave 0 as its first column seen.
                If col >= 0 AndAlso (col >= MyBase.Columns.Count OrElse Not MyBase.Columns(col).Visible) Then col = If(MyBase.Columns.Cast(Of DataGridViewColumn)().Where(Function(x) x.Visible AndAlso x.DisplayIndex >= CInt(If(view(1), 0))).OrderBy(Function(x) x.DisplayIndex).FirstOrDefault()?.Index, -1)
                If left Then LeaveLine()
                If (IsCurrentCellInEditMode AndAlso EndEdit() OrElse left) AndAlso FirstColumn IsNot Nothing Then HorizontalScrollBar.Value = CInt(view(0)) : FirstColumn.SetValue(Me, view(1)) : VerticalScrollBar.Value = CInt(view(2)) : FirstRow.SetValue(Me, view(3))
                ' Telerik's click on a row header makes that row current (its column kept), and Delete then leaves the next row current.
                ' Mono's press on a row header only selects the row: once the add-new line had been left (its current cell let go), no row
                ' was current, and keys went nowhere. So for the add-new line's header, as a click on one of its cells (it is begun as
                ' there): the row Mono left current stayed so, and the program's Delete (of Telerik's selected, the current, row) took it.
                If hit.Type = DataGridViewHitTestType.RowHeader AndAlso hit.RowIndex >= 0 AndAlso col >= 0 Then SetCurrentCellAddressCore(col, hit.RowIndex, True, True, True)
                MyBase.OnMouseDown(e)
            Finally
                If outer Then _moveTarget = -2
            End Try
        End Sub

        ' Delete removes the selected rows; Mono moves the current cell off a removed row onto the next one, and when that is
        ' the new-row line it begins a new row there (the list's AddNew), whose position change puts the current cell back
        ' on the row being removed: left on a cell of a row the grid no longer has, the next move (unbinding) failed in
        ' CellLeave. Telerik's deleting a row never begins the new row.
        ' Nor does its add-new line hold a row of the source before a value is typed in it: the list's new item Mono began for
        ' that line, current and empty after a row ended by Enter or Tab past its last cell, is taken back before the rows are
        ' removed. Left, the removal's position change moved Mono off the line, which cancelled that item amid the removal: the
        ' grid dropped the row deleted for it and kept a blank row with no item, and the next click failed in CellLeave.
        ' Telerik's current row after a delete is a row of the grid (the next one, else the one before), not its add-new line:
        ' left current there with no new row begun, a value picked in that very cell was not taken into a new row.
        Private _deletingRows As Boolean

        ' Escape in an edit of the add-new line cancels that edit as on any row, and the line stays current; a line with nothing typed or
        ' picked is dropped once the current row leaves it. Telerik's grid keeps the keys after Escape: Mono's cancel of an edit (unlike
        ' its end) left the focus on the editor it took away, and keys went nowhere until another control was clicked.
        ' Enter in a blank line only ends its edit (Telerik adds no empty row).
        Protected Overrides Function ProcessDataGridViewKey(e As KeyEventArgs) As Boolean
            If e.KeyCode = Keys.Escape AndAlso IsCurrentCellInEditMode Then
                If InLine() Then WithinLine(Function() MyBase.CancelEdit()) Else MyBase.ProcessDataGridViewKey(e)
                Focus()
                Return True
            End If
            If e.KeyCode = Keys.Enter AndAlso InLine() AndAlso LineBlank() Then
                EndLineEdit()
                Return True
            End If
            If e.KeyCode <> Keys.Delete Then Return MyBase.ProcessDataGridViewKey(e)
            _deletingRows = True
            Try
                Dim selected = MyBase.SelectedRows.Cast(Of DataGridViewRow)().Where(Function(x) Not x.IsNewRow).ToList()
                Dim c = MyBase.CurrentCell
                Dim item = If(c Is Nothing OrElse c.RowIndex <> NewRowIndex OrElse AddingRowIndex >= 0 OrElse selected.Count = 0, Nothing, TryCast(MyBase.Rows(c.RowIndex).DataBoundItem, DataRowView))
                If item IsNot Nothing AndAlso item.IsNew Then
                    CancelEdit()
                    For Each r In selected.Where(Function(x) x.Index >= 0) : r.Selected = True : Next
                End If
                Dim done = MyBase.ProcessDataGridViewKey(e)
                c = MyBase.CurrentCell
                If selected.Count > 0 AndAlso MyBase.DataSource IsNot Nothing AndAlso c IsNot Nothing AndAlso c.RowIndex = NewRowIndex AndAlso c.OwningRow.DataBoundItem Is Nothing Then MyBase.CurrentCell = If(c.RowIndex > 0, MyBase.Rows(c.RowIndex - 1).Cells(c.ColumnIndex), Nothing)
                Return done
            Finally
                _deletingRows = False
            End Try
        End Function

        ' Telerik adds the row typed when Enter (or Tab) passes its last cell, into its data source, and then keeps only its
        ' add-new line below (not one of its rows). The list's item of that row, whose end CommitAdding queued, is ended
        ' here, before Mono adds the list's new item for the new-row line: ended by that AddNew, after Mono had taken its
        ' new-row line away, the DataView's second word of it (see DropSurplusRows) made a row at the end that Mono took
        ' for its new-row line, and the new item stood above it as a blank row of the grid.
        Private _added As DataRowView

        Protected Overrides Sub OnUserAddedRow(e As DataGridViewRowEventArgs)
            If _deletingRows Then Return
            If MyBase.DataSource IsNot Nothing Then
                If _moveTarget <> -2 AndAlso e.Row IsNot Nothing AndAlso e.Row.Index <> _moveTarget Then Return
                If MyBase.CurrentCell IsNot Nothing Then MyBase.CurrentCell = Nothing
                If _added IsNot Nothing AndAlso _added.IsNew Then
                    _added.EndEdit()
                    DropSurplusRows()
                End If
                _added = Nothing
            End If
            MyBase.OnUserAddedRow(e)
        End Sub

        ' A row typed into the new-row line stays "being added" (outside Rows, seen through
        ' TableAddNewRow) until the current row leaves it or the grid loses focus. Then
        ' UserAddingRow may refuse it (it stays being added and current), else UserAddedRow follows.
        Private Function IsAddingStart(rowIndex As Integer) As Boolean
            If rowIndex < 0 Then Return False
            If rowIndex = NewRowIndex Then Return True
            Dim drv = TryCast(MyBase.Rows(rowIndex).DataBoundItem, DataRowView)
            Return drv IsNot Nothing AndAlso drv.IsNew
        End Function

        Friend Function CommitAdding() As Boolean
            If AddingRowIndex < 0 Then
                _adding = Nothing
                Return True
            End If
            If _adding.IsNewRow Then Return True
            ' A new row left without a value in any shown cell is not added (Telerik raises nothing): the list's new
            ' item that Mono made for it when the current cell reached the new-row line is taken back.
            If Not _adding.Cells.Cast(Of DataGridViewCell)().Any(Function(c) c.OwningColumn.Visible AndAlso Convert.ToString(c.Value) <> "") Then
                Dim item = TryCast(_adding.DataBoundItem, DataRowView)
                _adding = Nothing
                ' Telerik drops the blank new row once the move off it is done: taken back while Mono still moves the current
                ' cell (Enter in the blank row), its row went from under that move (MoveCurrentCell: index out of range).
                ' An edit ended in the line (its list closed with no pick) made Mono end the item too (its editing row became a
                ' real row of the list): that row, added and blank, is deleted.
                Dim drop As MethodInvoker = Sub() If item IsNot Nothing AndAlso item.IsNew Then item.CancelEdit() Else If item IsNot Nothing AndAlso item.Row.RowState = DataRowState.Added Then item.Delete()
                If _moveTarget <> -2 Then BeginInvoke(drop) Else drop()
                Return True
            End If
            Dim r = CType(_adding, GridViewRowInfo)
            Dim a As New GridViewRowCancelEventArgs(r)
            RaiseEvent UserAddingRow(Me, a)
            If a.Cancel Then Return False
            _adding = Nothing
            RaiseEvent UserAddedRow(Me, New GridViewRowEventArgs(r))
            ' Telerik's row added is in its data source: the list's new item is ended once the event is handled (a row left by
            ' a click in it, not by a move onto the new-row line, stayed outside the bound table).
            Dim added = TryCast(CType(r, DataGridViewRow).DataBoundItem, DataRowView)
            _added = added
            If added IsNot Nothing AndAlso added.IsNew Then BeginInvoke(New MethodInvoker(Sub() If added.IsNew Then added.EndEdit()))
            If _footer IsNot Nothing Then _footer.Invalidate()
            Return True
        End Function

        Private Sub BackToAdding()
            Dim r = _adding
            If r Is Nothing Then Return
            BeginInvoke(New MethodInvoker(Sub()
                                              If r.DataGridView Is Me AndAlso r.Index >= 0 Then
                                                  Dim c = If(MyBase.CurrentCell Is Nothing, 0, MyBase.CurrentCell.ColumnIndex)
                                                  If Not MyBase.Columns(c).Visible Then c = MyBase.Columns.GetFirstColumn(DataGridViewElementStates.Visible).Index
                                                  MyBase.CurrentCell = r.Cells(c)
                                              End If
                                          End Sub))
        End Sub

        ' The grid left with its add-new line blank: its edit ends as on any row, no row is added.
        Protected Overrides Sub OnLeave(e As EventArgs)
            If InLine() AndAlso LineBlank() Then EndLineEdit()
            If Not IsCurrentCellInEditMode OrElse EndEdit() Then CommitAdding()
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub OnSorted(e As EventArgs)
            _childRows = Nothing
            MyBase.OnSorted(e)
            RaiseEvent SortChanged(Me, New GridViewCollectionChangedEventArgs())
        End Sub

        Protected Overrides Sub OnCurrentCellChanged(e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            Dim ai = AddingRowIndex
            If _endingNewLine Then
                _endingNewLine = False
            ElseIf ai >= 0 AndAlso (MyBase.CurrentCell Is Nothing OrElse MyBase.CurrentCell.RowIndex <> ai) Then
                If Not CommitAdding() Then BackToAdding()
            End If
            ' The list's new item Mono adds when the current cell reaches the new-row line is Telerik's new row until filled.
            If AddingRowIndex < 0 AndAlso MyBase.CurrentCell IsNot Nothing AndAlso MyBase.CurrentCell.RowIndex <> NewRowIndex AndAlso IsAddingStart(MyBase.CurrentCell.RowIndex) Then _adding = MyBase.Rows(MyBase.CurrentCell.RowIndex)
            Dim now = CurrentRow
            ' A closing form's grid: Mono makes its window again while the form is disposed and rebinds, passing through rows
            ' it is still adding; Telerik raises no row change for it.
            Dim closing = _windowRebinding AndAlso FindForm() IsNot Nothing AndAlso FindForm().Disposing
            If now IsNot _lastRow AndAlso Not _generatingColumns AndAlso Not closing AndAlso Not ((_rebinding OrElse _windowRebinding) AndAlso now Is Nothing) Then
                Dim old = _lastRow
                _lastRow = now
                RaiseEvent CurrentRowChanged(Me, New CurrentRowChangedEventArgs(old, now))
            End If
        End Sub

        ' A right click asks ContextMenuOpening; the menu it fills (if any) is shown.
        Protected Overrides Sub OnCellMouseClick(e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseClick(e)
            If e.Button <> MouseButtons.Right Then Return
            If e.RowIndex >= 0 AndAlso e.ColumnIndex < 0 AndAlso Not MasterTemplate.AllowCellContextMenu Then Return
            If e.RowIndex < 0 AndAlso Not MasterTemplate.AllowColumnHeaderContextMenu Then Return
            Dim provider As GridCellElement
            If e.RowIndex < 0 Then
                provider = New GridHeaderCellElement(ColumnAt(e.ColumnIndex), e.ColumnIndex, Nothing)
            ElseIf e.ColumnIndex < 0 Then
                provider = New GridRowHeaderCellElement(RowAt(e.RowIndex), e.RowIndex, Nothing)
            Else
                provider = New GridDataCellElement(RowAt(e.RowIndex), ColumnAt(e.ColumnIndex), e.RowIndex, e.ColumnIndex, Nothing, Nothing)
            End If
            Dim a As New ContextMenuOpeningEventArgs(provider, New RadDropDownMenu())
            RaiseEvent ContextMenuOpening(Me, a)
            If Not a.Cancel AndAlso a.ContextMenu IsNot Nothing AndAlso a.ContextMenu.Items.Count > 0 Then a.ContextMenu.Show(Cursor.Position)
        End Sub

        '------------------------------------------------------------ summary footer

        Friend Sub SummariesChanged()
            If _summaries IsNot Nothing AndAlso _summaries.Count > 0 Then
                If _footer Is Nothing Then
                    _footer = New Panel() With {.Dock = DockStyle.Bottom, .BackColor = SystemColors.Control}
                    AddHandler _footer.Paint, AddressOf PaintFooter
                    Controls.Add(_footer)
                End If
                _footer.Height = (Font.Height + 6) * _summaries.Count
                _footer.Visible = True
                _footer.Invalidate()
            ElseIf _footer IsNot Nothing Then
                _footer.Visible = False
            End If
        End Sub

        ' Each total is drawn under its column.
        Private Sub PaintFooter(sender As Object, e As PaintEventArgs)
            Dim y = 0
            Dim h = Font.Height + 6
            For Each srow In _summaries
                For Each si In srow
                    If Not Columns.Contains(si.Name) Then Continue For
                    Dim col = MyBase.Columns(si.Name)
                    If Not col.Visible Then Continue For
                    Dim rc = GetColumnDisplayRectangle(col.Index, False)
                    If rc.Width <= 0 Then Continue For
                    TextRenderer.DrawText(e.Graphics, si.Text(Me), Font, New Rectangle(rc.X, y, rc.Width, h), ForeColor,
                                          TextFormatFlags.Right Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                Next
                y += h
            Next
        End Sub

        Protected Overrides Sub OnScroll(e As ScrollEventArgs)
            MyBase.OnScroll(e)
            If _footer IsNot Nothing Then _footer.Invalidate()
        End Sub

        ' Telerik's grid scrolls its columns with its horizontal bar. Mono's grid (whole columns) takes the bar's value over
        ' every column, hidden ones too (the program's key columns come first), so the bar moved and the columns stayed put.
        ' An editor open moves with its cell, as Telerik's does: Mono left it where the cell had been, over another cell, and a
        ' click there went into the editor.
        Private Shared ReadOnly FirstColumn As Reflection.FieldInfo = GetType(DataGridView).GetField("first_col_index", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Private Shared ReadOnly FirstRow As Reflection.FieldInfo = GetType(DataGridView).GetField("first_row_index", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

        Private Sub HorizontalBarScroll(sender As Object, e As ScrollEventArgs)
            Dim left = 0
            For Each c In MyBase.Columns.Cast(Of DataGridViewColumn)().Where(Function(x) x.Visible).OrderBy(Function(x) x.DisplayIndex)
                If left >= e.NewValue Then
                    FirstColumn?.SetValue(Me, c.DisplayIndex)
                    If IsCurrentCellInEditMode Then
                        Dim cell = MyBase.CurrentCell, bounds = GetCellDisplayRectangle(cell.ColumnIndex, cell.RowIndex, False)
                        cell.PositionEditingControl(True, True, bounds, bounds, cell.InheritedStyle, False, False, False, False)
                    End If
                    Invalidate(True)
                    Return
                End If
                left += c.Width
            Next
        End Sub

        ' Telerik's grid (and .NET's) keeps its sideways scroll within the columns it has: a grid whose columns are taken away
        ' (a rebind: DataSource set to Nothing, Columns.Clear) and given new ones draws from its first column. Mono kept the first
        ' shown column past the columns left, and its paint read a column that was gone (red X, the program's close question).
        Private Sub ColumnsChanged(sender As Object, e As CollectionChangeEventArgs)
            Dim first = CInt(If(FirstColumn?.GetValue(Me), 0))
            If first = 0 OrElse first > 0 AndAlso first < MyBase.Columns.Count Then Return
            FirstColumn.SetValue(Me, 0)
            HorizontalScrollBar.Value = 0
        End Sub

        Protected Overrides Sub OnColumnWidthChanged(e As DataGridViewColumnEventArgs)
            MyBase.OnColumnWidthChanged(e)
            If _footer IsNot Nothing Then _footer.Invalidate()
        End Sub
    End Class

    ' The grid's master template: Telerik's settings of the grid, kept on (or passed to) the grid.
    Partial Public Class GridViewTemplate
        Implements ISupportInitialize
        Private ReadOnly _grid As RadGridView
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Private _sorting As Boolean = True
        Private _alternating As Boolean
        Friend Sub New(grid As RadGridView)
            _grid = grid
        End Sub

        Public ReadOnly Property Columns As GridViewColumnCollection
            Get
                Return _grid.Columns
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
        Public ReadOnly Property SummaryRowsBottom As GridViewSummaryRowItemCollection
            Get
                Return _grid.SummaryRowsBottom
            End Get
        End Property
        Public Property CurrentRow As GridViewRowInfo
            Get
                Return _grid.CurrentRow
            End Get
            Set(value As GridViewRowInfo)
                _grid.CurrentRow = value
            End Set
        End Property
        Public Property AllowAddNewRow As Boolean
            Get
                Return _grid.AllowAddNewRow
            End Get
            Set(value As Boolean)
                _grid.AllowAddNewRow = value
            End Set
        End Property
        Public Property AllowDeleteRow As Boolean
            Get
                Return _grid.AllowDeleteRow
            End Get
            Set(value As Boolean)
                _grid.AllowDeleteRow = value
            End Set
        End Property
        Public Property AllowEditRow As Boolean
            Get
                Return _grid.AllowEditRow
            End Get
            Set(value As Boolean)
                _grid.AllowEditRow = value
            End Set
        End Property
        Public Property [ReadOnly] As Boolean
            Get
                Return _grid.ReadOnly
            End Get
            Set(value As Boolean)
                _grid.ReadOnly = value
            End Set
        End Property
        Public Property AllowColumnReorder As Boolean
            Get
                Return _grid.AllowUserToOrderColumns
            End Get
            Set(value As Boolean)
                _grid.AllowUserToOrderColumns = value
            End Set
        End Property
        Public Property AllowColumnResize As Boolean
            Get
                Return _grid.AllowUserToResizeColumns
            End Get
            Set(value As Boolean)
                _grid.AllowUserToResizeColumns = value
            End Set
        End Property
        Public Property AllowRowResize As Boolean
            Get
                Return _grid.AllowUserToResizeRows
            End Get
            Set(value As Boolean)
                _grid.AllowUserToResizeRows = value
            End Set
        End Property
        Public Property AutoSizeColumnsMode As GridViewAutoSizeColumnsMode
            Get
                Return _grid.AutoSizeColumnsMode
            End Get
            Set(value As GridViewAutoSizeColumnsMode)
                _grid.AutoSizeColumnsMode = value
            End Set
        End Property
        Public Property AutoGenerateColumns As Boolean
            Get
                Return _grid.AutoGenerateColumns
            End Get
            Set(value As Boolean)
                _grid.AutoGenerateColumns = value
            End Set
        End Property
        Public Property SelectionMode As GridViewSelectionMode
            Get
                Return _grid.SelectionMode
            End Get
            Set(value As GridViewSelectionMode)
                _grid.SelectionMode = value
            End Set
        End Property
        Public Property MultiSelect As Boolean
            Get
                Return _grid.MultiSelect
            End Get
            Set(value As Boolean)
                _grid.MultiSelect = value
            End Set
        End Property
        Public Property ShowRowHeaderColumn As Boolean
            Get
                Return _grid.RowHeadersVisible
            End Get
            Set(value As Boolean)
                _grid.RowHeadersVisible = value
            End Set
        End Property

        ' Sorting by header click, for every column.
        Public Property EnableSorting As Boolean
            Get
                Return _sorting
            End Get
            Set(value As Boolean)
                _sorting = value
                For Each c As DataGridViewColumn In CType(_grid, DataGridView).Columns
                    c.SortMode = If(value, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
                Next
            End Set
        End Property

        Public Property EnableAlternatingRowColor As Boolean
            Get
                Return _alternating
            End Get
            Set(value As Boolean)
                _alternating = value
                _grid.AlternatingRowsDefaultCellStyle.BackColor = If(value, Color.FromArgb(240, 240, 240), Color.Empty)
            End Set
        End Property

        Public Property AllowAutoSizeColumns As Boolean
            Get
                Return _grid.AllowAutoSizeColumns
            End Get
            Set(value As Boolean)
                _grid.AllowAutoSizeColumns = value
            End Set
        End Property

        Public Property AllowDragToGroup As Boolean
            Get
                Return _grid.AllowDragToGroup
            End Get
            Set(value As Boolean)
                _grid.AllowDragToGroup = value
            End Set
        End Property

        Public Property EnableGrouping As Boolean
            Get
                Return _grid.EnableGrouping
            End Get
            Set(value As Boolean)
                _grid.EnableGrouping = value
            End Set
        End Property

        Public Property AllowCellContextMenu As Boolean = True
        Public Property AllowColumnHeaderContextMenu As Boolean = True
        Public Property ShowFilteringRow As Boolean
        Public Property ShowGroupedColumns As Boolean
        Public Property AddNewRowPosition As SystemRowPosition = SystemRowPosition.Bottom
        Public Property ShowTotals As Boolean

        Public Sub BestFitColumns()
            _grid.BestFitColumns()
        End Sub

        Public Sub BestFitColumns(mode As BestFitColumnMode)
            _grid.BestFitColumns(mode)
        End Sub

        Public Sub Refresh()
            _grid.Refresh()
        End Sub
    End Class

End Namespace

Namespace Telerik.WinControls.UI
    ' The list behind a data source and the properties of its items.
    Friend Module BindingLists
        Function ListOf(source As Object, Optional member As String = "") As IList
            Dim ls = TryCast(source, IListSource)
            Dim o As Object = If(ls IsNot Nothing, ls.GetList(), source)
            If Not String.IsNullOrEmpty(member) Then
                Dim ds = TryCast(source, Global.System.Data.DataSet)
                If ds IsNot Nothing AndAlso ds.Tables.Contains(member) Then o = ds.Tables(member).DefaultView
            End If
            Dim dvm = TryCast(o, Global.System.Data.DataViewManager)
            If dvm IsNot Nothing AndAlso dvm.DataSet.Tables.Count > 0 Then o = dvm.DataSet.Tables(0).DefaultView
            Return TryCast(o, IList)
        End Function

        Function ItemProperties(source As Object, Optional member As String = "") As PropertyDescriptorCollection
            Dim l = ListOf(source, member)
            Dim tl = TryCast(l, ITypedList)
            If tl IsNot Nothing Then Return tl.GetItemProperties(Nothing)
            If l IsNot Nothing AndAlso l.Count > 0 AndAlso l(0) IsNot Nothing Then Return TypeDescriptor.GetProperties(l(0))
            If l IsNot Nothing Then
                Dim ip = l.GetType().GetProperty("Item", {GetType(Integer)})
                If ip IsNot Nothing AndAlso ip.PropertyType IsNot GetType(Object) Then Return TypeDescriptor.GetProperties(ip.PropertyType)
            End If
            Return New PropertyDescriptorCollection(Nothing)
        End Function
    End Module
End Namespace
