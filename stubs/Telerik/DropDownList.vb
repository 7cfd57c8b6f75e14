' Stands in for Telerik UI for WinForms: RadDropDownList on a Windows Forms ComboBox, its list items
' and the position events (Telerik.WinControls.UI.Data).
Imports System.ComponentModel
Imports Telerik.WinControls.UI.Data

Namespace Telerik.WinControls.UI.Data
    Public Delegate Sub PositionChangedEventHandler(sender As Object, e As PositionChangedEventArgs)
    Public Delegate Sub PositionChangingEventHandler(sender As Object, e As PositionChangingCancelEventArgs)

    Partial Public Class PositionChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Position As Integer
        Public Sub New(position As Integer)
            Me.Position = position
        End Sub
    End Class

    Partial Public Class PositionChangingCancelEventArgs
        Inherits PositionChangedEventArgs
        Public Property Cancel As Boolean
        Public Sub New(position As Integer)
            MyBase.New(position)
        End Sub
    End Class

    Partial Public Class ValueChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property NewValue As Object
        Public ReadOnly Property OldValue As Object
        Public Sub New(oldValue As Object, newValue As Object)
            Me.OldValue = oldValue
            Me.NewValue = newValue
        End Sub
    End Class
End Namespace

Namespace Telerik.WinControls.UI

    ' One entry of a drop-down list; shown by its Text.
    Partial Public Class RadListDataItem
        Inherits LightVisualElement
        Private _value As Object
        Private _hasValue As Boolean
        Friend Owner As ComboBox
        Public Property DataBoundItem As Object
        Public Property Selected As Boolean
        Public Sub New()
        End Sub
        Public Sub New(text As String)
            Me.Text = text
        End Sub
        Public Sub New(text As String, value As Object)
            Me.Text = text
            Me.Value = value
        End Sub
        Public Property Value As Object
            Get
                Return If(_hasValue, _value, Text)
            End Get
            Set(v As Object)
                _value = v
                _hasValue = True
            End Set
        End Property
        Public ReadOnly Property RowIndex As Integer
            Get
                If Owner Is Nothing Then Return -1
                If DataBoundItem IsNot Nothing Then Return Owner.Items.IndexOf(DataBoundItem)
                Return Owner.Items.IndexOf(Me)
            End Get
        End Property
        Public ReadOnly Property Index As Integer
            Get
                Return RowIndex
            End Get
        End Property
        Public Overrides Function ToString() As String
            Return Text
        End Function

        ' A text given where an item is wanted stands for the item showing that text.
        Public Shared Narrowing Operator CType(text As String) As RadListDataItem
            Return New RadListDataItem(text)
        End Operator

        ' A field of the bound row (e.g. the 4th column of a DataRowView).
        Default Public ReadOnly Property Item(index As Object) As Object
            Get
                If DataBoundItem Is Nothing Then Return Nothing
                Return CallByName(DataBoundItem, "Item", CallType.Get, index)
            End Get
        End Property
    End Class

    ' The items of a RadDropDownList: the ComboBox's own items, each seen as a RadListDataItem.
    Partial Public Class RadListDataItemCollection
        Implements IEnumerable(Of RadListDataItem)
        Private ReadOnly _box As ComboBox

        Friend Sub New(box As ComboBox)
            _box = box
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As RadListDataItem
            Get
                Return Wrap(_box.Items(index))
            End Get
        End Property

        Friend Function Wrap(o As Object) As RadListDataItem
            Dim it = TryCast(o, RadListDataItem)
            If it Is Nothing Then
                it = New RadListDataItem(_box.GetItemText(o)) With {.DataBoundItem = o}
                If _box.DataSource IsNot Nothing AndAlso Not String.IsNullOrEmpty(_box.ValueMember) Then
                    Dim p = TypeDescriptor.GetProperties(o).Find(_box.ValueMember, True)
                    If p IsNot Nothing Then it.Value = p.GetValue(o)
                ElseIf TypeOf o IsNot String Then
                    it.Value = o
                End If
            End If
            it.Owner = _box
            Return it
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _box.Items.Count
            End Get
        End Property

        Public Sub Add(item As RadListDataItem)
            item.Owner = _box
            _box.Items.Add(item)
        End Sub

        Public Sub Add(text As String)
            Add(New RadListDataItem(text))
        End Sub

        Public Sub AddRange(items As IEnumerable(Of RadListDataItem))
            For Each i In items
                Add(i)
            Next
        End Sub

        Public Sub AddRange(items As IEnumerable(Of String))
            For Each i In items
                Add(i)
            Next
        End Sub

        Public Sub Insert(index As Integer, item As RadListDataItem)
            item.Owner = _box
            _box.Items.Insert(index, item)
        End Sub

        Public Sub Remove(item As RadListDataItem)
            Dim i = IndexOf(item)
            If i >= 0 Then _box.Items.RemoveAt(i)
        End Sub

        Public Sub RemoveAt(index As Integer)
            _box.Items.RemoveAt(index)
        End Sub

        Public Sub Clear()
            If _box.DataSource IsNot Nothing Then _box.DataSource = Nothing
            _box.Items.Clear()
        End Sub

        Public Function IndexOf(item As RadListDataItem) As Integer
            If item Is Nothing Then Return -1
            If item.DataBoundItem IsNot Nothing Then Return _box.Items.IndexOf(item.DataBoundItem)
            Return _box.Items.IndexOf(item)
        End Function

        Public Function Contains(item As RadListDataItem) As Boolean
            Return IndexOf(item) >= 0
        End Function

        ' Only an item of the list is found; another object (a text, a number) is not one of them.
        Public Function IndexOf(item As Object) As Integer
            Return IndexOf(TryCast(item, RadListDataItem))
        End Function

        Public Function Contains(item As Object) As Boolean
            Return IndexOf(item) >= 0
        End Function

        Public Function GetEnumerator() As IEnumerator(Of RadListDataItem) Implements IEnumerable(Of RadListDataItem).GetEnumerator
            Return _box.Items.Cast(Of Object)().Select(Function(o) Wrap(o)).ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ' The list part of a RadDropDownList.
    Partial Public Class RadDropDownListElement
        Inherits LightVisualElement
        Private ReadOnly _box As ComboBox
        Friend Sub New(box As ComboBox)
            _box = box
        End Sub
        Public Property DropDownWidth As Integer
            Get
                Return _box.DropDownWidth
            End Get
            Set(value As Integer)
                If value > 0 Then _box.DropDownWidth = value
            End Set
        End Property
        Public Property AutoCompleteMode As AutoCompleteMode
            Get
                Return _box.AutoCompleteMode
            End Get
            Set(value As AutoCompleteMode)
                _box.AutoCompleteMode = value
            End Set
        End Property
        Public Overrides Property Text As String
            Get
                Return _box.Text
            End Get
            Set(value As String)
                _box.Text = value
            End Set
        End Property
    End Class

    Partial Public Class RadDropDownList
        Inherits ComboBox
        Public Shadows Event SelectedIndexChanged As PositionChangedEventHandler
        Public Event SelectedIndexChanging As PositionChangingEventHandler
        Public Event VisualListItemFormatting As VisualListItemFormattingEventHandler
        Private _items As RadListDataItemCollection
        Private _element As RadDropDownListElement
        Private _last As Integer = -1
        Private _setting As Boolean

        Public Property DropDownMinSize As Size
        Public Property Focusable As Boolean = True

        Public Shadows ReadOnly Property Items As RadListDataItemCollection
            Get
                If _items Is Nothing Then _items = New RadListDataItemCollection(Me)
                Return _items
            End Get
        End Property

        Public ReadOnly Property DropDownListElement As RadDropDownListElement
            Get
                If _element Is Nothing Then _element = New RadDropDownListElement(Me)
                Return _element
            End Get
        End Property

        ' Telerik's Text is the text of the editable area: a text set by code picks no item (Enter, leaving the list or
        ' opening it does), and an empty text clears the pick. Mono's ComboBox picks the item a text matches, so the
        ' text goes to its edit box.
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                Dim edit = CType(GetType(ComboBox).GetField("textbox_ctrl", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(Me), Control)
                If edit Is Nothing OrElse MyBase.DropDownStyle = ComboBoxStyle.DropDownList Then MyBase.Text = value : Return
                If String.IsNullOrEmpty(value) Then SelectedIndex = -1
                edit.Text = value
            End Set
        End Property

        Public Shadows Property DropDownStyle As RadDropDownStyle
            Get
                Return If(MyBase.DropDownStyle = ComboBoxStyle.DropDownList, RadDropDownStyle.DropDownList, RadDropDownStyle.DropDown)
            End Get
            Set(value As RadDropDownStyle)
                MyBase.DropDownStyle = If(value = RadDropDownStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property

        ' A programmatic change asks SelectedIndexChanging first; a cancel keeps the old item.
        Public Shadows Property SelectedIndex As Integer
            Get
                Return MyBase.SelectedIndex
            End Get
            Set(value As Integer)
                ' The item being asked about is not asked about again from inside the asking.
                If value = MyBase.SelectedIndex OrElse value = _asking Then Return
                Dim args As New PositionChangingCancelEventArgs(value)
                Dim was = _asking
                _asking = value
                Try
                    RaiseEvent SelectedIndexChanging(Me, args)
                Finally
                    _asking = was
                End Try
                If args.Cancel Then Return
                _setting = True
                Try
                    MyBase.SelectedIndex = value
                Finally
                    _setting = False
                End Try
            End Set
        End Property

        Public Shadows Property SelectedItem As RadListDataItem
            Get
                Dim i = MyBase.SelectedIndex
                Return If(i < 0, Nothing, Items(i))
            End Get
            Set(value As RadListDataItem)
                Dim i = Items.IndexOf(value)
                If i < 0 AndAlso value IsNot Nothing AndAlso value.Owner Is Nothing Then i = FindStringExact(value.Text)
                ' A text that no item shows may be an item's value (a section code for its name).
                For k = 0 To If(i < 0 AndAlso value IsNot Nothing AndAlso value.Owner Is Nothing, Items.Count - 1, -1)
                    If Convert.ToString(Items(k).Value) = value.Text Then i = k : Exit For
                Next
                SelectedIndex = i
            End Set
        End Property

        Public Shadows Property SelectedValue As Object
            Get
                If DataSource IsNot Nothing Then Return MyBase.SelectedValue
                Dim it = SelectedItem
                Return If(it Is Nothing, Nothing, it.Value)
            End Get
            Set(value As Object)
                ' With no ValueMember a bound item's value is the item itself (Wrap), found below.
                If DataSource IsNot Nothing AndAlso Not String.IsNullOrEmpty(ValueMember) Then
                    MyBase.SelectedValue = value
                    Return
                End If
                For i = 0 To Items.Count - 1
                    If Equals(Items(i).Value, value) Then
                        SelectedIndex = i
                        Return
                    End If
                Next
                SelectedIndex = -1
            End Set
        End Property

        ' A choice by mouse or keyboard has moved the ComboBox before it tells of it (SelectedValueChanged comes first);
        ' Telerik asks SelectedIndexChanging before the move, so the old item is put back unseen and the choice made
        ' as from code: asked first, a cancel keeps the old item.
        Protected Overrides Sub OnSelectedValueChanged(e As EventArgs)
            If _quiet Then Return
            Dim now = MyBase.SelectedIndex
            If _setting OrElse now = _last OrElse _last >= MyBase.Items.Count OrElse SelectedIndexChangingEvent Is Nothing OrElse Not (Focused OrElse DroppedDown) Then
                MyBase.OnSelectedValueChanged(e)
                Return
            End If
            _quiet = True
            Try
                MyBase.SelectedIndex = _last
            Finally
                _quiet = False
            End Try
            SelectedIndex = now
            _told = True
        End Sub
        Private _quiet As Boolean
        Private _told As Boolean
        Private _asking As Integer = -2

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            If _quiet Then Return
            ' The ComboBox's own telling of a choice made above.
            If _told Then _told = False : Return
            Dim now = MyBase.SelectedIndex
            _last = now
            ' Lists bound to one data source share its position (CurrencyManager), which the base moves here: a handler
            ' sees every such list on the new row, so their own changes are told after this one.
            _moving += 1
            Try
                MyBase.OnSelectedIndexChanged(e)
            Finally
                _moving -= 1
            End Try
            Dim tell As Action = Sub() RaiseEvent SelectedIndexChanged(Me, New PositionChangedEventArgs(now))
            If _moving > 0 Then _toTell.Add(tell) : Return
            tell()
            Do While _toTell.Count > 0
                Dim nextOne As Action = _toTell(0)
                _toTell.RemoveAt(0)
                nextOne()
            Loop
        End Sub
        Private Shared _moving As Integer
        Private Shared ReadOnly _toTell As New List(Of Action)

        ' A list given a data source fills at once, placed on a form or not, and selects its first item
        ' (raising SelectedIndexChanged), as Telerik's does.
        Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
            If DataSource IsNot Nothing AndAlso BindingContext Is Nothing Then BindingContext = New BindingContext()
            MyBase.OnDataSourceChanged(e)
            If DataSource IsNot Nothing AndAlso MyBase.SelectedIndex < 0 AndAlso MyBase.Items.Count > 0 Then MyBase.SelectedIndex = 0
        End Sub

        Public Function FindItemExact(text As String, caseSensitive As Boolean) As RadListDataItem
            For i = 0 To Items.Count - 1
                Dim it = Items(i)
                If String.Compare(it.Text, text, Not caseSensitive) = 0 Then Return it
            Next
            Return Nothing
        End Function

        ' Windows (10 on) gives the wheel to the window under the pointer: a closed list changes its item only with the pointer
        ' over it (one item a notch) and keeps the wheel, so the form under it does not scroll; focused under another box or
        ' elsewhere the wheel only scrolls the form. Mono sends the wheel to the focused control, whose DefWndProc hands it up
        ' to the form (which scrolls, taking the list from under the pointer) before OnMouseWheel: so the list settles as the
        ' wheel comes whether it takes it, and then keeps it from the form.
        Private _wheelTaken As Boolean
        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg = &H20A Then _wheelTaken = DroppedDown OrElse Parent Is Nothing OrElse Parent.GetChildAtPoint(Parent.PointToClient(MousePosition), GetChildAtPointSkip.Invisible) Is Me
            MyBase.WndProc(m)
        End Sub
        Protected Overrides Sub DefWndProc(ByRef m As Message)
            If m.Msg = &H20A AndAlso _wheelTaken Then Return
            MyBase.DefWndProc(m)
        End Sub
        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            If Not _wheelTaken Then Return
            MyBase.OnMouseWheel(e)
        End Sub

        Public Sub CloseDropDown()
            DroppedDown = False
        End Sub

        ' The list's items are formatted as it opens.
        Protected Overrides Sub OnDropDown(e As EventArgs)
            MyBase.OnDropDown(e)
            For i = 0 To Items.Count - 1
                RaiseEvent VisualListItemFormatting(Me, New VisualItemFormattingEventArgs(Items(i)))
            Next
        End Sub

        Public ReadOnly Property Popup As RadEditorPopupControlBase
            Get
                Return New RadEditorPopupControlBase(Me)
            End Get
        End Property

    End Class

    Public Delegate Sub VisualListItemFormattingEventHandler(sender As Object, args As VisualItemFormattingEventArgs)

    Partial Public Class VisualItemFormattingEventArgs
        Inherits EventArgs
        Public ReadOnly Property VisualItem As RadListDataItem
        Public Sub New(item As RadListDataItem)
            VisualItem = item
        End Sub
    End Class

End Namespace
