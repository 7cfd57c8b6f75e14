' Stands in for Telerik UI for WinForms: RadGridView columns, each a Windows Forms DataGridView column
' (text, decimal, check box, combo box, date, hyperlink) with Telerik's names for its settings.
Imports System.ComponentModel

Namespace Telerik.WinControls.UI

    Public Enum BestFitColumnMode
        None = 0
        DisplayedCells = 1
        AllCells = 2
        HeaderCells = 3
        DisplayedDataCells = 4
        FilterCells = 5
        SummaryRowCells = 6
        SystemCells = 7
    End Enum

    Public Enum GridViewAutoSizeColumnsMode
        None = 0
        Fill = 1
    End Enum

    Public Enum HyperlinkOpenArea
        Cell = 0
        Text = 1
    End Enum

    Public Enum PinnedColumnPosition
        None = 0
        Left = 1
        Right = 2
    End Enum

    ' Any grid column. Name, HeaderText, Width, ReadOnly, Index and Tag are the DataGridView column's.
    Partial Public Class GridViewColumn
        Inherits DataGridViewColumn
        Private _format As String = ""

        Public Sub New()
            MyBase.New(New DataGridViewTextBoxCell())
        End Sub

        Public Sub New(template As DataGridViewCell)
            MyBase.New(template)
        End Sub

        ' The bound field; a column with no name of its own takes the field's.
        Public Property FieldName As String
            Get
                Return DataPropertyName
            End Get
            Set(value As String)
                Dim changed As Boolean = DataPropertyName <> value
                DataPropertyName = value
                If String.IsNullOrEmpty(Name) Then Name = value
                ' A column given its field after the grid is bound shows that field, as Telerik rebinds it (Mono's grid does not).
                Dim g = TryCast(DataGridView, RadGridView)
                If changed AndAlso g IsNot Nothing AndAlso g.DataSource IsNot Nothing Then
                    Dim source = g.DataSource
                    ' Telerik removes none of the grid's columns for it, the ones it made from the source included.
                    g.KeepingColumns = True
                    g.DataSource = Nothing
                    g.DataSource = source
                    g.KeepingColumns = False
                End If
            End Set
        End Property

        ' A width below the DataGridView minimum is taken as the minimum, as Telerik takes any width.
        Public Shadows Property Width As Integer
            Get
                Return MyBase.Width
            End Get
            Set(value As Integer)
                MyBase.Width = Math.Max(value, MinimumWidth)
            End Set
        End Property

        Public Property IsVisible As Boolean
            Get
                Return Visible
            End Get
            Set(value As Boolean)
                Visible = value
            End Set
        End Property

        ' A composite format such as "{0:N2}", applied when the cell is shown.
        Public Property FormatString As String
            Get
                Return _format
            End Get
            Set(value As String)
                _format = If(value, "")
            End Set
        End Property

        Public Property AllowSort As Boolean
            Get
                Return SortMode <> DataGridViewColumnSortMode.NotSortable
            End Get
            Set(value As Boolean)
                SortMode = If(value, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
            End Set
        End Property

        Public Property AllowResize As Boolean
            Get
                Return Resizable <> DataGridViewTriState.False
            End Get
            Set(value As Boolean)
                Resizable = If(value, DataGridViewTriState.True, DataGridViewTriState.False)
            End Set
        End Property

        Public Property TextAlignment As ContentAlignment
            Get
                ' DataGridViewContentAlignment uses the same numbers as ContentAlignment for all
                ' nine positions, so the casts map them one to one. A style left NotSet reads back
                ' as 0, which is not a ContentAlignment member, whereas Telerik always reports a
                ' real alignment.
                Return CType(DefaultCellStyle.Alignment, ContentAlignment)
            End Get
            Set(value As ContentAlignment)
                DefaultCellStyle.Alignment = CType(value, DataGridViewContentAlignment)
            End Set
        End Property

        Public Property WrapText As Boolean
            Get
                Return DefaultCellStyle.WrapMode = DataGridViewTriState.True
            End Get
            Set(value As Boolean)
                ' False stores NotSet, so the cells then follow the grid's own wrap mode and can
                ' still wrap, whereas Telerik's WrapText false turns wrapping off.
                DefaultCellStyle.WrapMode = If(value, DataGridViewTriState.True, DataGridViewTriState.NotSet)
            End Set
        End Property

        Public Property IsPinned As Boolean
            Get
                Return Frozen
            End Get
            Set(value As Boolean)
                Frozen = value
            End Set
        End Property

        ''' <summary>
        ''' DataGridView freezes columns only on the left, and freezing one also freezes every
        ''' column displayed before it. So Right is stored as an ordinary frozen column and reads
        ''' back as Left, while Telerik pins just that column, on the side asked for.
        ''' </summary>
        Public Property PinPosition As PinnedColumnPosition
            Get
                Return If(Frozen, PinnedColumnPosition.Left, PinnedColumnPosition.None)
            End Get
            Set(value As PinnedColumnPosition)
                Frozen = (value <> PinnedColumnPosition.None)
            End Set
        End Property

        ' The longest text a cell editor takes (0 = no limit).
        Public Property MaxLength As Integer
        Public Property AllowFiltering As Boolean = True
        Public Property AllowGroup As Boolean = True
        Public Property AllowReorder As Boolean = True
        Public Property VisibleInColumnChooser As Boolean = True
        Public Property DisableHTMLRendering As Boolean = True
        Public Property DataType As Type
            Get
                Return ValueType
            End Get
            Set(value As Type)
                ValueType = value
            End Set
        End Property

        Public Overrides Function Clone() As Object
            Dim c = CType(MyBase.Clone(), GridViewColumn)
            c._format = _format
            c.MaxLength = MaxLength
            Return c
        End Function
    End Class

    Partial Public Class GridViewDataColumn
        Inherits GridViewColumn
        Public Sub New()
        End Sub
        Public Sub New(template As DataGridViewCell)
            MyBase.New(template)
        End Sub
        Public Sub New(fieldName As String)
            Name = fieldName
            Me.FieldName = fieldName
            HeaderText = fieldName
        End Sub
        Public Sub New(uniqueName As String, fieldName As String)
            Name = uniqueName
            Me.FieldName = fieldName
            HeaderText = fieldName
        End Sub
        ' The list of a combo box column's cells (kept, unused, on other columns).
        Private _listSource As Object, _display As String = "", _valueMember As String = ""
        Private Sub ForEachCell(a As Action(Of DataGridViewComboBoxCell))
            If TypeOf CellTemplate Is DataGridViewComboBoxCell Then a(CType(CellTemplate, DataGridViewComboBoxCell))
            If DataGridView Is Nothing Then Return
            For Each r As DataGridViewRow In DataGridView.Rows
                Dim c = TryCast(r.Cells(Index), DataGridViewComboBoxCell)
                If c IsNot Nothing Then a(c)
            Next
        End Sub
        Public Property DataSource As Object
            Get
                Return _listSource
            End Get
            Set(value As Object)
                _listSource = value
                ForEachCell(Sub(c) c.DataSource = value)
            End Set
        End Property
        Public Property DisplayMember As String
            Get
                Return _display
            End Get
            Set(value As String)
                _display = value
                ForEachCell(Sub(c) c.DisplayMember = value)
            End Set
        End Property
        Public Property ValueMember As String
            Get
                Return _valueMember
            End Get
            Set(value As String)
                _valueMember = value
                ForEachCell(Sub(c) c.ValueMember = value)
            End Set
        End Property
    End Class

    Partial Public Class GridViewTextBoxColumn
        Inherits GridViewDataColumn
        Public Sub New()
        End Sub
        Public Sub New(fieldName As String)
            MyBase.New(fieldName)
        End Sub
        Public Sub New(uniqueName As String, fieldName As String)
            MyBase.New(uniqueName, fieldName)
        End Sub
    End Class

    ' Decimal column: the cell value is a Decimal; Minimum, Maximum and DecimalPlaces bound what is typed.
    Partial Public Class GridViewDecimalColumn
        Inherits GridViewDataColumn
        Public Sub New()
            ValueType = GetType(Decimal)
        End Sub
        Public Sub New(fieldName As String)
            MyBase.New(fieldName)
            ValueType = GetType(Decimal)
        End Sub
        Public Sub New(uniqueName As String, fieldName As String)
            MyBase.New(uniqueName, fieldName)
            ValueType = GetType(Decimal)
        End Sub
        ''' <summary>
        ''' The cell template here is a plain text box cell, and these five values are only stored
        ''' on the column, so typed values are not clamped, stepped or rounded by them, whereas
        ''' Telerik's decimal column applies them through its spin editor.
        ''' </summary>
        Public Property DecimalPlaces As Integer = 2
        Public Property Minimum As Decimal = Decimal.MinValue
        Public Property Maximum As Decimal = Decimal.MaxValue
        Public Property [Step] As Decimal = 1D
        Public Property ShowUpDownButtons As Boolean = True
    End Class

    Partial Public Class GridViewCheckBoxColumn
        Inherits GridViewDataColumn
        Public Sub New()
            MyBase.New(New DataGridViewCheckBoxCell())
            ValueType = GetType(Boolean)
        End Sub
        Public Sub New(fieldName As String)
            Me.New()
            Name = fieldName
            Me.FieldName = fieldName
            HeaderText = fieldName
        End Sub
    End Class

    ' Combo box column: the cells pick their value from DataSource through DisplayMember/ValueMember.
    Partial Public Class GridViewComboBoxColumn
        Inherits GridViewDataColumn
        Public Sub New()
            MyBase.New(New DataGridViewComboBoxCell() With {.FlatStyle = FlatStyle.Flat})
        End Sub
        Public Sub New(fieldName As String)
            Me.New()
            Name = fieldName
            Me.FieldName = fieldName
            HeaderText = fieldName
        End Sub
        Public Property DropDownStyle As RadDropDownStyle
        Public Property AutoCompleteMode As AutoCompleteMode
    End Class

    Partial Public Class GridViewDateTimeColumn
        Inherits GridViewDataColumn
        Private _custom As String
        Private _fmt As DateTimePickerFormat = DateTimePickerFormat.Long
        Public Sub New()
            ValueType = GetType(DateTime)
        End Sub
        Public Sub New(fieldName As String)
            MyBase.New(fieldName)
            ValueType = GetType(DateTime)
        End Sub
        ' Custom format with Format = Custom shows the dates that way (unless FormatString is set).
        Public Property CustomFormat As String
            Get
                Return _custom
            End Get
            Set(value As String)
                _custom = value
                Apply()
            End Set
        End Property
        Public Property Format As DateTimePickerFormat
            Get
                Return _fmt
            End Get
            Set(value As DateTimePickerFormat)
                _fmt = value
                Apply()
            End Set
        End Property
        Private Sub Apply()
            Select Case _fmt
                Case DateTimePickerFormat.Custom : DefaultCellStyle.Format = _custom
                Case DateTimePickerFormat.Short : DefaultCellStyle.Format = "d"
                Case DateTimePickerFormat.Time : DefaultCellStyle.Format = "T"
                Case Else : DefaultCellStyle.Format = "D"
            End Select
        End Sub
    End Class

    Partial Public Class GridViewHyperlinkColumn
        Inherits GridViewDataColumn
        Public Sub New()
            MyBase.New(New DataGridViewLinkCell() With {.TrackVisitedState = False})
        End Sub
        Public Property HyperlinkOpenArea As HyperlinkOpenArea
        Public Property Text As String
    End Class

    ' The grid's columns, reached by index or by name.
    Partial Public Class GridViewColumnCollection
        Implements IEnumerable(Of GridViewDataColumn)
        Private ReadOnly _grid As DataGridView
        Friend Sub New(grid As DataGridView)
            _grid = grid
        End Sub
        Default Public Property Item(index As Integer) As GridViewDataColumn
            Get
                Return CType(_grid.Columns(index), GridViewDataColumn)
            End Get
            Set(value As GridViewDataColumn)
                If _grid.Columns(index) Is value Then Return
                _grid.Columns.RemoveAt(index)
                _grid.Columns.Insert(index, value)
            End Set
        End Property
        Default Public ReadOnly Property Item(name As String) As GridViewDataColumn
            Get
                Return CType(Find(name), GridViewDataColumn)
            End Get
        End Property
        ' Column names match without regard to case (Mono's DataGridView compares them exactly).
        Private Function Find(name As String) As DataGridViewColumn
            Return _grid.Columns.Cast(Of DataGridViewColumn)().FirstOrDefault(Function(c) String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return _grid.Columns.Count
            End Get
        End Property
        Public Sub Add(column As GridViewColumn)
            _grid.Columns.Add(column)
        End Sub
        Public Function Add(name As String) As GridViewDataColumn
            Return Add(name, name)
        End Function
        Public Function Add(name As String, headerText As String) As GridViewDataColumn
            Dim c As New GridViewTextBoxColumn(name) With {.HeaderText = headerText}
            _grid.Columns.Add(c)
            Return c
        End Function
        Public Function Add(name As String, headerText As String, fieldName As String) As GridViewDataColumn
            Dim c As New GridViewTextBoxColumn(name, fieldName) With {.HeaderText = headerText}
            _grid.Columns.Add(c)
            Return c
        End Function
        Public Sub AddRange(ParamArray columns As GridViewColumn())
            For Each c In columns
                _grid.Columns.Add(c)
            Next
        End Sub
        Public Sub Insert(index As Integer, column As GridViewColumn)
            _grid.Columns.Insert(index, column)
        End Sub
        Public Sub Remove(column As GridViewColumn)
            _grid.Columns.Remove(column)
        End Sub
        Public Sub Remove(name As String)
            If Find(name) IsNot Nothing Then _grid.Columns.Remove(Find(name))
        End Sub
        Public Sub RemoveAt(index As Integer)
            _grid.Columns.RemoveAt(index)
        End Sub
        ' Mono moves the current cell across the columns being removed and fails on a cell that is
        ' being edited, so the edit ends first.
        Public Sub Clear()
            If _grid.IsCurrentCellInEditMode Then _grid.EndEdit()
            _grid.Columns.Clear()
        End Sub
        Public Function Contains(name As String) As Boolean
            Return Find(name) IsNot Nothing
        End Function
        Public Function Contains(column As GridViewColumn) As Boolean
            Return _grid.Columns.Contains(column)
        End Function
        Public Function IndexOf(name As String) As Integer
            Return If(Find(name) Is Nothing, -1, Find(name).Index)
        End Function
        Public Function IndexOf(column As GridViewColumn) As Integer
            Return _grid.Columns.IndexOf(column)
        End Function
        ' Moves a column to another place in the view.
        Public Sub Move(oldIndex As Integer, newIndex As Integer)
            ' Only DisplayIndex changes, so the column keeps its Index and its place in this
            ' collection and in enumeration, while Telerik's Move reorders the collection itself.
            ' A newIndex past the end is clamped to the last place, so 9 among 5 columns gives 4.
            _grid.Columns(oldIndex).DisplayIndex = Math.Min(newIndex, _grid.Columns.Count - 1)
        End Sub
        Public Function GetEnumerator() As IEnumerator(Of GridViewDataColumn) Implements IEnumerable(Of GridViewDataColumn).GetEnumerator
            Return _grid.Columns.OfType(Of GridViewDataColumn)().ToList().GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

End Namespace
