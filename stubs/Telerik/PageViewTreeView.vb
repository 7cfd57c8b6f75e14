' Stands in for Telerik UI for WinForms: RadPageView on a Windows Forms TabControl (pages are TabPages)
' and RadTreeView on a TreeView (nodes are TreeNodes).
Imports System.ComponentModel

Namespace Telerik.WinControls.UI

    Public Delegate Sub RadPageViewCancelEventHandler(sender As Object, e As RadPageViewCancelEventArgs)

    Partial Public Class RadPageViewCancelEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property Page As RadPageViewPage
        Public Sub New(page As RadPageViewPage)
            Me.Page = page
        End Sub
    End Class

    Partial Public Class RadPageViewPage
        Inherits TabPage
        Private _item As RadPageViewItem
        Public Sub New()
        End Sub
        Public Sub New(text As String)
            MyBase.New(text)
        End Sub
        ' The page's tab; only styled, nothing drawn from it.
        Public ReadOnly Property Item As RadPageViewItem
            Get
                If _item Is Nothing Then _item = New RadPageViewItem()
                Return _item
            End Get
        End Property
        Public ReadOnly Property Owner As RadPageView
            Get
                Return TryCast(Parent, RadPageView)
            End Get
        End Property
        Public Property Title As String
        Public Property Description As String
        Public Property Image As Image
    End Class

    Partial Public Class RadPageViewPageCollection
        Implements IEnumerable(Of RadPageViewPage)
        Private ReadOnly _view As RadPageView
        Friend Sub New(view As RadPageView)
            _view = view
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As RadPageViewPage
            Get
                Return CType(_view.TabPages(index), RadPageViewPage)
            End Get
        End Property
        Default Public ReadOnly Property Item(name As String) As RadPageViewPage
            Get
                Dim i = _view.TabPages.IndexOfKey(name)
                Return If(i < 0, Nothing, Item(i))
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _view.TabPages.Count
            End Get
        End Property
        Public Sub Add(page As RadPageViewPage)
            _view.TabPages.Add(page)
        End Sub
        Public Sub Insert(index As Integer, page As RadPageViewPage)
            _view.TabPages.Insert(Math.Min(Math.Max(index, 0), Count), page)
        End Sub
        Public Sub Remove(page As RadPageViewPage)
            _view.TabPages.Remove(page)
        End Sub
        Public Sub RemoveAt(index As Integer)
            _view.TabPages.RemoveAt(index)
        End Sub
        Public Sub Clear()
            _view.TabPages.Clear()
        End Sub
        Public Function Contains(page As RadPageViewPage) As Boolean
            Return _view.TabPages.Contains(page)
        End Function
        Public Function IndexOf(page As RadPageViewPage) As Integer
            Return _view.TabPages.IndexOf(page)
        End Function
        Public Sub ChangeIndex(page As RadPageViewPage, newIndex As Integer)
            Dim sel = _view.SelectedTab
            _view.TabPages.Remove(page)
            Insert(newIndex, page)
            If sel IsNot Nothing AndAlso _view.TabPages.Contains(sel) Then _view.SelectedTab = sel
        End Sub
        Public Function GetEnumerator() As IEnumerator(Of RadPageViewPage) Implements IEnumerable(Of RadPageViewPage).GetEnumerator
            Return _view.TabPages.OfType(Of RadPageViewPage)().ToList().GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ' Page view: SelectedPageChanging may cancel a change (user or code); a disabled page is not entered.
    Partial Public Class RadPageView
        Inherits TabControl
        Public Event SelectedPageChanging As RadPageViewCancelEventHandler
        Public Event SelectedPageChanged As EventHandler
        Private _pages As RadPageViewPageCollection
        Private _element As RadPageViewStripElement
        Private _asked As TabPage


        Public ReadOnly Property Pages As RadPageViewPageCollection
            Get
                If _pages Is Nothing Then _pages = New RadPageViewPageCollection(Me)
                Return _pages
            End Get
        End Property

        Public ReadOnly Property ViewElement As RadPageViewStripElement
            Get
                If _element Is Nothing Then _element = New RadPageViewStripElement()
                Return _element
            End Get
        End Property

        Public Property SelectedPage As RadPageViewPage
            Get
                ' While SelectedPageChanging runs, the page being left is still the selected one.
                Return TryCast(If(_changing AndAlso _shown IsNot Nothing, _shown, SelectedTab), RadPageViewPage)
            End Get
            Set(value As RadPageViewPage)
                ' (a page not in the view is not selected; Mono would select none)
                If value Is Nothing OrElse value Is SelectedTab OrElse (_changing AndAlso value Is _shown) OrElse Not TabPages.Contains(value) Then Return
                If Not Ask(value) Then Return
                _asked = value
                Try
                    SelectedTab = value
                Finally
                    _asked = Nothing
                End Try
                ShowOnlySelected()
            End Set
        End Property

        ' Mono keeps the selected index by number when pages are taken out of the view, so the page shown before
        ' may stay visible over the one selected (or a selection at that number changes nothing). Only the
        ' selected page is shown, as on the .NET Framework.
        Private Sub ShowOnlySelected()
            ' (Mono's TabPage.Visible setter does nothing; Control's Hide and Show do the work)
            For Each p As TabPage In TabPages
                If p IsNot SelectedTab AndAlso p.Visible Then p.Hide()
            Next
            If SelectedTab IsNot Nothing AndAlso Not SelectedTab.Visible Then SelectedTab.Show()
        End Sub

        Private Function Ask(page As TabPage) As Boolean
            If Not page.Enabled Then Return False
            Dim p = TryCast(page, RadPageViewPage)
            If p Is Nothing Then Return True
            Dim args As New RadPageViewCancelEventArgs(p)
            _changing = True
            Try
                RaiseEvent SelectedPageChanging(Me, args)
            Finally
                _changing = False
            End Try
            Return Not args.Cancel
        End Function

        Protected Overrides Sub OnSelecting(e As TabControlCancelEventArgs)
            MyBase.OnSelecting(e)
            If e.Cancel OrElse e.TabPage Is Nothing OrElse e.TabPage Is _asked Then Return
            ' Windows asks before the strip changes; Mono has the new tab drawn selected while the handler runs (a message box) and
            ' draws nothing again on a cancel: the strip is drawn again with the tab kept.
            If e.Action = TabControlAction.Selecting AndAlso Not Ask(e.TabPage) Then e.Cancel = True : Invalidate()
        End Sub

        Private _changing As Boolean, _shown As TabPage, _laid As Rectangle()

        ' A multi-line strip (Telerik's, as Windows' multi-line tab control) begins a new row with the tab that no longer fits
        ' in its row. Mono's left that tab at the end of the full row, past the strip's edge, where it was cut off or not seen
        ' at all (the main window's Import). Mono reads DisplayRectangle right after laying out the tabs: the rows are laid out
        ' again there, each tab measured as Mono measures it (all in one row), the selected tab's row next to the page as before.
        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                If Multiline AndAlso IsHandleCreated AndAlso TabCount > 0 Then
                    Dim f = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, t = GetType(TabControl)
                    Dim rowOf = GetType(TabPage).GetProperty("Row", f)
                    t.GetMethod("CalcTabRows", f, Nothing, {GetType(Integer)}, Nothing).Invoke(Me, {Integer.MaxValue \ 2})
                    Dim row = 1, start = 0
                    For i = 0 To TabCount - 1
                        Dim r = GetTabRect(i)
                        If r.X > start AndAlso r.Right - start > Width Then row += 1 : start = r.X
                        rowOf.SetValue(TabPages(i), row)
                    Next
                    t.GetField("row_count", f).SetValue(Me, row)
                    If SelectedTab IsNot Nothing AndAlso rowOf.GetValue(SelectedTab) <> 1 Then t.GetMethod("DropRow", f).Invoke(Me, {rowOf.GetValue(SelectedTab)})
                    t.GetMethod("SizeTabs", f, Nothing, Type.EmptyTypes, Nothing).Invoke(Me, Nothing)
                    ' Windows' tab control draws its whole strip again when its rows move (a tab of another row chosen). Mono, finding
                    ' the row already dropped here, drew only the two tabs' old places: other tabs kept old pixels.
                    Dim laid = Enumerable.Range(0, TabCount).Select(Function(i) GetTabRect(i)).ToArray()
                    If _laid IsNot Nothing AndAlso Not laid.SequenceEqual(_laid) Then Invalidate()
                    _laid = laid
                End If
                Return MyBase.DisplayRectangle
            End Get
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            ShowOnlySelected()
            MyBase.OnSelectedIndexChanged(e)
            _shown = SelectedTab
            RaiseEvent SelectedPageChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    '---------------------------------------------------------------- tree view

    Public Delegate Sub RadTreeViewEventHandler(sender As Object, e As RadTreeViewEventArgs)

    Partial Public Class RadTreeViewEventArgs
        Inherits EventArgs
        Public ReadOnly Property Node As RadTreeNode
        Public ReadOnly Property Action As TreeViewAction
        Public Sub New(node As RadTreeNode, Optional action As TreeViewAction = TreeViewAction.Unknown)
            Me.Node = node
            Me.Action = action
        End Sub
        Public ReadOnly Property TreeView As RadTreeView
            Get
                Return If(Node Is Nothing, Nothing, TryCast(Node.TreeView, RadTreeView))
            End Get
        End Property
    End Class

    Partial Public Class RadTreeNode
        Inherits TreeNode
        Private _enabled As Boolean = True
        Private _savedFore As Color
        Public Sub New()
        End Sub
        Public Sub New(text As String)
            MyBase.New(text)
        End Sub
        Public Shadows ReadOnly Property Nodes As RadTreeNodeCollection
            Get
                Return New RadTreeNodeCollection(MyBase.Nodes)
            End Get
        End Property
        Public Shadows ReadOnly Property Parent As RadTreeNode
            Get
                Return TryCast(MyBase.Parent, RadTreeNode)
            End Get
        End Property
        Public Property Selected As Boolean
            Get
                Return IsSelected
            End Get
            Set(value As Boolean)
                If value AndAlso TreeView IsNot Nothing Then TreeView.SelectedNode = Me
            End Set
        End Property
        ' A disabled node is greyed and cannot be selected.
        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                If value = _enabled Then Return
                _enabled = value
                If value Then
                    ForeColor = _savedFore
                Else
                    _savedFore = ForeColor
                    ForeColor = SystemColors.GrayText
                End If
            End Set
        End Property
        Public Property Value As Object
        Public Property Image As Image
        Private _hiddenFrom As TreeNodeCollection
        Private _hiddenAt As Integer
        ' A hidden node is taken out of the tree and put back at its place when shown.
        Public Property Visible As Boolean
            Get
                Return _hiddenFrom Is Nothing
            End Get
            Set(value As Boolean)
                If value = Visible Then Return
                If Not value Then
                    _hiddenFrom = If(MyBase.Parent IsNot Nothing, MyBase.Parent.Nodes, TreeView?.Nodes)
                    If _hiddenFrom Is Nothing Then Return
                    _hiddenAt = Index
                    Remove()
                Else
                    _hiddenFrom.Insert(Math.Min(_hiddenAt, _hiddenFrom.Count), Me)
                    _hiddenFrom = Nothing
                End If
            End Set
        End Property
        Public Property Font As Font
            Get
                Return NodeFont
            End Get
            Set(value As Font)
                NodeFont = value
            End Set
        End Property
    End Class

    Partial Public Class RadTreeNodeCollection
        Implements IEnumerable(Of RadTreeNode)
        Private ReadOnly _nodes As TreeNodeCollection
        Friend Sub New(nodes As TreeNodeCollection)
            _nodes = nodes
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As RadTreeNode
            Get
                Return CType(_nodes(index), RadTreeNode)
            End Get
        End Property
        Default Public ReadOnly Property Item(name As String) As RadTreeNode
            Get
                Return CType(_nodes(name), RadTreeNode)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _nodes.Count
            End Get
        End Property
        Public Function Add(text As String) As RadTreeNode
            Dim n As New RadTreeNode(text)
            _nodes.Add(n)
            Return n
        End Function
        Public Function Add(name As String, text As String) As RadTreeNode
            Dim n As New RadTreeNode(text) With {.Name = name}
            _nodes.Add(n)
            Return n
        End Function
        Public Sub Add(node As RadTreeNode)
            _nodes.Add(node)
        End Sub
        Public Sub AddRange(ParamArray nodes As RadTreeNode())
            _nodes.AddRange(nodes)
        End Sub
        Public Sub Insert(index As Integer, node As RadTreeNode)
            _nodes.Insert(index, node)
        End Sub
        Public Sub Remove(node As RadTreeNode)
            _nodes.Remove(node)
        End Sub
        Public Sub RemoveAt(index As Integer)
            _nodes.RemoveAt(index)
        End Sub
        Public Sub Clear()
            _nodes.Clear()
        End Sub
        Public Function Contains(node As RadTreeNode) As Boolean
            Return _nodes.Contains(node)
        End Function
        Public Function IndexOf(node As RadTreeNode) As Integer
            Return _nodes.IndexOf(node)
        End Function
        Public Function GetEnumerator() As IEnumerator(Of RadTreeNode) Implements IEnumerable(Of RadTreeNode).GetEnumerator
            Return _nodes.OfType(Of RadTreeNode)().ToList().GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Partial Public Class RadTreeViewElement
        Inherits LightVisualElement
        Public Property ShowNodeToolTips As Boolean
            Get
                Return CType(Owner, TreeView).ShowNodeToolTips
            End Get
            Set(value As Boolean)
                CType(Owner, TreeView).ShowNodeToolTips = value
            End Set
        End Property
    End Class

    Partial Public Class RadTreeView
        Inherits TreeView
        Public Event SelectedNodeChanged As RadTreeViewEventHandler
        Public Shadows Event NodeMouseClick As RadTreeViewEventHandler
        Private _element As RadTreeViewElement

        Public Sub New()
            HideSelection = False
        End Sub

        Public ReadOnly Property TreeViewElement As RadTreeViewElement
            Get
                If _element Is Nothing Then _element = New RadTreeViewElement() With {.Owner = Me}
                Return _element
            End Get
        End Property

        Public Shadows ReadOnly Property Nodes As RadTreeNodeCollection
            Get
                Return New RadTreeNodeCollection(MyBase.Nodes)
            End Get
        End Property

        Public Shadows Property SelectedNode As RadTreeNode
            Get
                Return TryCast(MyBase.SelectedNode, RadTreeNode)
            End Get
            Set(value As RadTreeNode)
                MyBase.SelectedNode = value
            End Set
        End Property

        ' The first node (at any depth) whose text is the given one.
        Public Function Find(text As String) As RadTreeNode
            Return FindIn(MyBase.Nodes, text)
        End Function

        Private Shared Function FindIn(nodes As TreeNodeCollection, text As String) As RadTreeNode
            For Each n As TreeNode In nodes
                If n.Text = text Then Return TryCast(n, RadTreeNode)
                Dim r = FindIn(n.Nodes, text)
                If r IsNot Nothing Then Return r
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnBeforeSelect(e As TreeViewCancelEventArgs)
            MyBase.OnBeforeSelect(e)
            Dim n = TryCast(e.Node, RadTreeNode)
            If n IsNot Nothing AndAlso Not n.Enabled Then e.Cancel = True
        End Sub

        Protected Overrides Sub OnAfterSelect(e As TreeViewEventArgs)
            MyBase.OnAfterSelect(e)
            RaiseEvent SelectedNodeChanged(Me, New RadTreeViewEventArgs(TryCast(e.Node, RadTreeNode), e.Action))
        End Sub

        Protected Overrides Sub OnNodeMouseClick(e As TreeNodeMouseClickEventArgs)
            MyBase.OnNodeMouseClick(e)
            Dim n = TryCast(e.Node, RadTreeNode)
            If n IsNot Nothing AndAlso n.Enabled Then RaiseEvent NodeMouseClick(Me, New RadTreeViewEventArgs(n, TreeViewAction.ByMouse))
        End Sub

    End Class

End Namespace
