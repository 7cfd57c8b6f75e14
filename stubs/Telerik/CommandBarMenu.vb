' Stands in for Telerik UI for WinForms: command bars, menus and docking, on Windows Forms tool strips,
' menu strips and panels.
Imports System.ComponentModel
Imports Telerik.WinControls.UI.Data

Namespace Telerik.WinControls.UI

    Friend Module ItemVisibility
        ''' <summary>
        ''' Hidden and Collapsed both set Available to False, which takes the item out of the
        ''' strip's layout, and both read back here as Collapsed; Telerik's Hidden keeps the item's
        ''' space and reads back as Hidden.
        ''' </summary>
        Function [Get](it As ToolStripItem) As ElementVisibility
            Return If(it.Available, ElementVisibility.Visible, ElementVisibility.Collapsed)
        End Function
    End Module

    ' A command bar: a panel holding its rows' strips, one under the other.
    Partial Public Class RadCommandBar
        Inherits Panel
        Public ReadOnly Property Rows As New CommandBarRowCollection(Me)
        Public ReadOnly Property CustomizeContextMenu As New RadItemsPopupControl()
        Public Sub New()
            Dock = DockStyle.Top
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
        End Sub
        ''' <summary>
        ''' Every strip is docked to the top, so the strips of one row lie one under the other here,
        ''' not side by side as in a Telerik row.
        ''' </summary>
        Friend Sub Place(strip As CommandBarStripElement)
            If strip.Parent IsNot Me Then
                strip.Dock = DockStyle.Top
                Controls.Add(strip)
                strip.BringToFront()
            End If
        End Sub
    End Class

    Partial Public Class CommandBarRowCollection
        Inherits Collections.ObjectModel.Collection(Of CommandBarRowElement)
        Private ReadOnly _bar As RadCommandBar
        Friend Sub New(bar As RadCommandBar)
            _bar = bar
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As CommandBarRowElement)
            MyBase.InsertItem(index, item)
            item.Bar = _bar
            For Each s In item.Strips
                _bar.Place(s)
            Next
        End Sub
        Public Sub AddRange(ParamArray rows As CommandBarRowElement())
            For Each r In rows
                Add(r)
            Next
        End Sub
    End Class

    Partial Public Class CommandBarRowElement
        Inherits LightVisualElement
        Friend Bar As RadCommandBar
        Public ReadOnly Property Strips As New CommandBarStripCollection(Me)
    End Class

    Partial Public Class CommandBarStripCollection
        Inherits Collections.ObjectModel.Collection(Of CommandBarStripElement)
        Private ReadOnly _row As CommandBarRowElement
        Friend Sub New(row As CommandBarRowElement)
            _row = row
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As CommandBarStripElement)
            MyBase.InsertItem(index, item)
            If _row.Bar IsNot Nothing Then _row.Bar.Place(item)
        End Sub
        Public Sub AddRange(ParamArray strips As CommandBarStripElement())
            For Each s In strips
                Add(s)
            Next
        End Sub
    End Class

    ' One strip of a command bar: a tool strip.
    Partial Public Class CommandBarStripElement
        Inherits ToolStrip
        Public Sub New()
            MyBase.New(New ToolStripItem() {})
            GripStyle = ToolStripGripStyle.Hidden
        End Sub
        ' Mono's layout moves an item back from the overflow onto the strip at the place it had in the overflow
        ' (drawn over the strip's first item, and clicked there in vain); a second pass places it.
        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            MyBase.OnLayout(e)
        End Sub
        ''' <summary>
        ''' Only stored: nothing here reads it, and a strip's place comes from docking alone, where
        ''' Telerik places a strip in its row at this location.
        ''' </summary>
        Public Property DesiredLocation As PointF
        Public Property DisplayName As String
        Public Property Visibility As ElementVisibility
            Get
                ' A WinForms control reads Visible as False while its parent is hidden, so the
                ' getter reports Visible then; a strip collapsed while its bar is hidden therefore
                ' also reads Visible, where Telerik's element gives back the value set.
                Return If(Visible OrElse Parent Is Nothing OrElse Not Parent.Visible, ElementVisibility.Visible, ElementVisibility.Collapsed)
            End Get
            Set(value As ElementVisibility)
                Visible = (value = ElementVisibility.Visible)
            End Set
        End Property
    End Class

    Partial Public Class CommandBarButton
        Inherits ToolStripButton
        Public Property Visibility As ElementVisibility
            Get
                Return ItemVisibility.Get(Me)
            End Get
            Set(value As ElementVisibility)
                Available = (value = ElementVisibility.Visible)
            End Set
        End Property
        Public Property VisibleInStrip As Boolean
            Get
                Return Available
            End Get
            Set(value As Boolean)
                Available = value
            End Set
        End Property
    End Class

    Partial Public Class CommandBarLabel
        Inherits ToolStripLabel
        Public Property Visibility As ElementVisibility
            Get
                Return ItemVisibility.Get(Me)
            End Get
            Set(value As ElementVisibility)
                Available = (value = ElementVisibility.Visible)
            End Set
        End Property
        Public Property VisibleInStrip As Boolean
            Get
                Return Available
            End Get
            Set(value As Boolean)
                Available = value
            End Set
        End Property
    End Class

    Partial Public Class CommandBarSeparator
        Inherits ToolStripSeparator
        Public Property Visibility As ElementVisibility
            Get
                Return ItemVisibility.Get(Me)
            End Get
            Set(value As ElementVisibility)
                Available = (value = ElementVisibility.Visible)
            End Set
        End Property
        Public Property VisibleInStrip As Boolean
            Get
                Return Available
            End Get
            Set(value As Boolean)
                Available = value
            End Set
        End Property
    End Class

    Partial Public Class CommandBarTextBox
        Inherits ToolStripTextBox
        Public Property Visibility As ElementVisibility
            Get
                Return ItemVisibility.Get(Me)
            End Get
            Set(value As ElementVisibility)
                Available = (value = ElementVisibility.Visible)
            End Set
        End Property
        Public Property VisibleInStrip As Boolean
            Get
                Return Available
            End Get
            Set(value As Boolean)
                Available = value
            End Set
        End Property
    End Class

    Partial Public Class CommandBarDropDownButton
        Inherits ToolStripDropDownButton
        Public Property Visibility As ElementVisibility
            Get
                Return ItemVisibility.Get(Me)
            End Get
            Set(value As ElementVisibility)
                Available = (value = ElementVisibility.Visible)
            End Set
        End Property
        Public Property VisibleInStrip As Boolean
            Get
                Return Available
            End Get
            Set(value As Boolean)
                Available = value
            End Set
        End Property
        Public ReadOnly Property Items As ToolStripItemCollection
            Get
                Return DropDownItems
            End Get
        End Property
    End Class

    ' A drop-down list in a command strip: a RadDropDownList hosted in the strip.
    Partial Public Class CommandBarDropDownList
        Inherits ToolStripControlHost
        Public Event SelectedIndexChanged As PositionChangedEventHandler
        Public Event SelectedIndexChanging As PositionChangingEventHandler
        Public Event SelectedValueChanged As EventHandler
        Public Sub New()
            MyBase.New(New RadDropDownList() With {.Width = 120})
            AddHandler List.SelectedIndexChanged, Sub(s, e) RaiseEvent SelectedIndexChanged(Me, e)
            AddHandler List.SelectedIndexChanging, Sub(s, e) RaiseEvent SelectedIndexChanging(Me, e)
            AddHandler List.SelectedValueChanged, Sub(s, e) RaiseEvent SelectedValueChanged(Me, e)
        End Sub
        Public ReadOnly Property List As RadDropDownList
            Get
                Return CType(Control, RadDropDownList)
            End Get
        End Property
        ' A collapsed list is not drawn, as Telerik's element is not; Mono's host leaves its control shown when the item
        ' is made unavailable.
        Protected Overrides Sub OnAvailableChanged(e As EventArgs)
            MyBase.OnAvailableChanged(e)
            Control.Visible = Available
        End Sub
        Public ReadOnly Property DropDownListElement As RadDropDownListElement
            Get
                Return List.DropDownListElement
            End Get
        End Property
        Public ReadOnly Property HostedControl As RadDropDownList
            Get
                Return List
            End Get
        End Property
        Public Property Visibility As ElementVisibility
            Get
                Return ItemVisibility.Get(Me)
            End Get
            Set(value As ElementVisibility)
                Available = (value = ElementVisibility.Visible)
            End Set
        End Property
        Public Property VisibleInStrip As Boolean
            Get
                Return Available
            End Get
            Set(value As Boolean)
                Available = value
            End Set
        End Property
        Public Property DataSource As Object
            Get
                Return List.DataSource
            End Get
            Set(value As Object)
                List.DataSource = value
            End Set
        End Property
        Public Property DisplayMember As String
            Get
                Return List.DisplayMember
            End Get
            Set(value As String)
                List.DisplayMember = value
            End Set
        End Property
        Public Property ValueMember As String
            Get
                Return List.ValueMember
            End Get
            Set(value As String)
                List.ValueMember = value
            End Set
        End Property
        Public Property DropDownStyle As RadDropDownStyle
            Get
                Return List.DropDownStyle
            End Get
            Set(value As RadDropDownStyle)
                List.DropDownStyle = value
            End Set
        End Property
        Public ReadOnly Property Items As RadListDataItemCollection
            Get
                Return List.Items
            End Get
        End Property
        Public Property SelectedIndex As Integer
            Get
                Return List.SelectedIndex
            End Get
            Set(value As Integer)
                List.SelectedIndex = value
            End Set
        End Property
        Public Property SelectedItem As RadListDataItem
            Get
                Return List.SelectedItem
            End Get
            Set(value As RadListDataItem)
                List.SelectedItem = value
            End Set
        End Property
        Public ReadOnly Property SelectedItems As IList(Of RadListDataItem)
            Get
                Dim l As New List(Of RadListDataItem)
                If List.SelectedItem IsNot Nothing Then l.Add(List.SelectedItem)
                Return l
            End Get
        End Property
        Public Property SelectedValue As Object
            Get
                Return List.SelectedValue
            End Get
            Set(value As Object)
                List.SelectedValue = value
            End Set
        End Property
        Public ReadOnly Property SelectedText As String
            Get
                Return List.SelectedText
            End Get
        End Property
        Public ReadOnly Property IsPopupVisible As Boolean
            Get
                Return List.DroppedDown
            End Get
        End Property
        Public Sub Focus()
            List.Focus()
        End Sub
        Public Sub ResumeLayout()
            List.ResumeLayout()
        End Sub
        Public Sub ResumeLayout(performLayout As Boolean)
            List.ResumeLayout(performLayout)
        End Sub
        Public ReadOnly Property Popup As RadEditorPopupControlBase
            Get
                Return List.Popup
            End Get
        End Property
        Public Sub SuspendLayout()
            List.SuspendLayout()
        End Sub
    End Class

    Partial Public Class RadMenu
        Inherits MenuStrip
    End Class

    Partial Public Class RadDropDownMenu
        Inherits ContextMenuStrip
    End Class

    Partial Public Class RadMenuItem
        Inherits ToolStripMenuItem
        Public Sub New()
        End Sub
        Public Sub New(text As String)
            MyBase.New(text)
        End Sub
        ''' <summary>
        ''' Only stored: a ToolStripMenuItem draws its drop-down arrow whenever it has sub-items,
        ''' whatever this holds, where Telerik's ShowArrow set to False hides it.
        ''' </summary>
        Public Property ShowArrow As Boolean = True
        Public Property Visibility As ElementVisibility
            Get
                Return ItemVisibility.Get(Me)
            End Get
            Set(value As ElementVisibility)
                Available = (value = ElementVisibility.Visible)
            End Set
        End Property
        Public ReadOnly Property Items As ToolStripItemCollection
            Get
                Return DropDownItems
            End Get
        End Property
        Public Property IsChecked As Boolean
            Get
                Return Checked
            End Get
            Set(value As Boolean)
                Checked = value
            End Set
        End Property
    End Class

    Partial Public Class RadMenuSeparatorItem
        Inherits ToolStripSeparator
        Public Property Visibility As ElementVisibility
            Get
                Return ItemVisibility.Get(Me)
            End Get
            Set(value As ElementVisibility)
                Available = (value = ElementVisibility.Visible)
            End Set
        End Property
    End Class

End Namespace

Namespace Telerik.WinControls.UI.Docking

    <Flags>
    Public Enum AllowedDockState
        Docked = 1
        TabbedDocument = 2
        AutoHide = 4
        Floating = 8
        Hidden = 16
        All = 31
    End Enum

    Partial Public Class ContextMenuDisplayingEventArgs
        Inherits CancelEventArgs
    End Class

    Public Delegate Sub ContextMenuDisplayingEventHandler(sender As Object, e As ContextMenuDisplayingEventArgs)

    ' The dock's menu service; the stand-in dock shows no menu of its own, so nothing raises it.
    Partial Public Class ContextMenuService
        Public Event ContextMenuDisplaying As ContextMenuDisplayingEventHandler
        Protected Friend Function OnDisplaying() As Boolean
            Dim e As New ContextMenuDisplayingEventArgs()
            RaiseEvent ContextMenuDisplaying(Me, e)
            Return Not e.Cancel
        End Function
    End Class

    ' The docking area: a panel holding its tool and document windows.
    Partial Public Class RadDock
        Inherits Panel
        Private ReadOnly _services As New Dictionary(Of Type, Object)
        Public Overloads Function GetService(Of T As New)() As T
            Dim o As Object = Nothing
            If Not _services.TryGetValue(GetType(T), o) Then
                o = New T()
                _services(GetType(T)) = o
            End If
            Return CType(o, T)
        End Function
        Public Property MainDocumentContainer As DocumentContainer
    End Class

    Partial Public Class DockWindow
        Inherits Panel
        Public Property AllowedDockState As AllowedDockState = AllowedDockState.All
    End Class

    Partial Public Class ToolWindow
        Inherits DockWindow
    End Class

    Partial Public Class DocumentWindow
        Inherits DockWindow
    End Class

    Partial Public Class ToolTabStrip
        Inherits Panel
    End Class

    Partial Public Class DocumentTabStrip
        Inherits Panel
    End Class

    Partial Public Class DocumentContainer
        Inherits Panel
    End Class

End Namespace
