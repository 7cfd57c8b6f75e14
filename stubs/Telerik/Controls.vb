' Stands in for Telerik UI for WinForms (Telerik.WinControls.UI): the simple controls, each one the
' nearest Windows Forms control, so layout, painting, focus, keys, events and binding are WinForms' own.
Imports System.ComponentModel
Imports Telerik.WinControls.Enumerations

Namespace Telerik.WinControls.UI

    Partial Public Class RadForm
        Inherits RadFormControlBase
        Public Property AllowResize As Boolean = True
        ' A see-through colour (allowed on Telerik's form) leaves the usual form colour.
        Public Overrides Property BackColor As Color
            Get
                Return MyBase.BackColor
            End Get
            Set(value As Color)
                MyBase.BackColor = If(value.A < 255, SystemColors.Control, value)
            End Set
        End Property
        ' Under Mono a dialog disposed inside its own ShowDialog (shown or hidden) breaks the modal
        ' loop and leaves its owner disabled; the dialog is ended first and disposed once ShowDialog
        ' has returned. A result already given (a dialog disposed while it closes) is kept.
        ' The finalizer (disposing False) tears down no window, as on the .NET Framework.
        Private _disposeWhenHidden As Boolean
        Protected Overrides Sub Dispose(disposing As Boolean)
            If Not disposing Then Return
            If Modal Then
                If DialogResult = DialogResult.None Then DialogResult = DialogResult.Cancel
                If Not _disposeWhenHidden Then
                    _disposeWhenHidden = True
                    Dim later As New Timer With {.Interval = 50}
                    AddHandler later.Tick, Sub()
                                               If Modal Then Return
                                               later.Dispose() : Dispose()
                                           End Sub
                    later.Start()
                End If
                Return
            End If
            MyBase.Dispose(disposing)
        End Sub
        Private _element As RadFormElement
        Public ReadOnly Property FormElement As RadFormElement
            Get
                If _element Is Nothing Then _element = New RadFormElement()
                Return _element
            End Get
        End Property
    End Class

    Partial Public Class RadFormControlBase
        Inherits WinFormsStandIn.Form
    End Class

    Partial Public Class RadFormElement
        Inherits LightVisualElement
        Public ReadOnly Property TitleBar As New RootRadElement()
    End Class

    Partial Public Class RadButtonBase
        Inherits Button
        Private ReadOnly _element As New RadButtonElement()
        Public ReadOnly Property ButtonElement As RadButtonElement
            Get
                Return _element
            End Get
        End Property
        Public Property TextAlignment As ContentAlignment
            Get
                Return TextAlign
            End Get
            Set(value As ContentAlignment)
                TextAlign = value
            End Set
        End Property
        ' Telerik keeps a button's caption on one line (its TextWrap is off); Mono's Button breaks a caption
        ' wider than the button after a word, so "Save & Close" on a 78 px button read "Save &".
        Public Sub New()
            Dim flags = GetType(ButtonBase).GetField("text_format_flags", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If flags IsNot Nothing Then flags.SetValue(Me, CType(flags.GetValue(Me), TextFormatFlags) Or TextFormatFlags.SingleLine)
        End Sub
        ' Telerik draws the caption at any button height; Mono's Button draws none when the button
        ' is lower than a line of its font and its border (9 px), so the caption is drawn here then.
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Height < Font.Height + 9 Then TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, If(Enabled, ForeColor, SystemColors.GrayText), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
        End Sub
    End Class

    Partial Public Class RadButton
        Inherits RadButtonBase
    End Class

    Partial Public Class RadSplitButton
        Inherits RadButtonBase
        Private ReadOnly _menu As New ContextMenuStrip()
        Public Property DefaultItem As ToolStripItem
        Public ReadOnly Property Items As ToolStripItemCollection
            Get
                Return _menu.Items
            End Get
        End Property
        ' A click runs the default item, or else opens the list of items.
        Protected Overrides Sub OnClick(e As EventArgs)
            If DefaultItem IsNot Nothing Then
                DefaultItem.PerformClick()
            ElseIf _menu.Items.Count > 0 Then
                _menu.Show(Me, New Point(0, Height))
            End If
            MyBase.OnClick(e)
        End Sub
    End Class

    ' Toggle button: a check box drawn as a button.
    Partial Public Class RadToggleButton
        Inherits CheckBox
        Public Event ToggleStateChanged As StateChangedEventHandler
        Public Sub New()
            Appearance = Appearance.Button
            TextAlign = ContentAlignment.MiddleCenter
        End Sub
        Private ReadOnly _element As New RadButtonElement()
        Public ReadOnly Property ButtonElement As RadButtonElement
            Get
                Return _element
            End Get
        End Property
        Public Property ToggleState As ToggleState
            Get
                Return CType(CheckState, ToggleState)
            End Get
            Set(value As ToggleState)
                CheckState = CType(value, CheckState)
            End Set
        End Property
        Public Property IsChecked As Boolean
            Get
                Return Checked
            End Get
            Set(value As Boolean)
                Checked = value
            End Set
        End Property
        Protected Overrides Sub OnCheckStateChanged(e As EventArgs)
            MyBase.OnCheckStateChanged(e)
            RaiseEvent ToggleStateChanged(Me, New StateChangedEventArgs(ToggleState))
        End Sub
    End Class

    Public Delegate Sub StateChangedEventHandler(sender As Object, args As StateChangedEventArgs)

    Partial Public Class StateChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property ToggleState As ToggleState
        Public Sub New(state As ToggleState)
            ToggleState = state
        End Sub
    End Class

    Partial Public Class RadCheckBox
        Inherits CheckBox
        Public Event ToggleStateChanged As StateChangedEventHandler
        Public Property TextWrap As Boolean
        ' Telerik renders a text in its "<html>" markup (bold, coloured spans) beside the box, never the tags.
        Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
            If Not HtmlText.IsHtml(Text) Then Return MyBase.GetPreferredSize(proposedSize)
            Return HtmlText.Measure(Text, Font) + New Size(HtmlText.GlyphWidth, 4) + Padding.Size
        End Function
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If Not HtmlText.IsHtml(Text) Then MyBase.OnPaint(e) : Return
            HtmlText.PaintButton(Me, e, Sub(g, r, s) ControlPaint.DrawCheckBox(g, r, s), Checked)
        End Sub
        Public Property ToggleState As ToggleState
            Get
                Return CType(CheckState, ToggleState)
            End Get
            Set(value As ToggleState)
                CheckState = CType(value, CheckState)
            End Set
        End Property
        Public Property IsChecked As Boolean
            Get
                Return Checked
            End Get
            Set(value As Boolean)
                Checked = value
            End Set
        End Property
        Public ReadOnly Property ButtonElement As RadElement
            Get
                Return RootElement.GetChildAt(0)
            End Get
        End Property
        Protected Overrides Sub OnCheckStateChanged(e As EventArgs)
            MyBase.OnCheckStateChanged(e)
            RaiseEvent ToggleStateChanged(Me, New StateChangedEventArgs(ToggleState))
        End Sub
    End Class


    Partial Public Class RadRadioButton
        Inherits RadioButton
        Public Event ToggleStateChanged As StateChangedEventHandler
        Public Property TextWrap As Boolean
        ' As the check box: a text in Telerik's "<html>" markup is rendered, not shown as its tags.
        Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
            If Not HtmlText.IsHtml(Text) Then Return MyBase.GetPreferredSize(proposedSize)
            Return HtmlText.Measure(Text, Font) + New Size(HtmlText.GlyphWidth, 4) + Padding.Size
        End Function
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If Not HtmlText.IsHtml(Text) Then MyBase.OnPaint(e) : Return
            HtmlText.PaintButton(Me, e, Sub(g, r, s) ControlPaint.DrawRadioButton(g, r, s), Checked)
        End Sub
        Public Property ToggleState As ToggleState
            Get
                Return If(Checked, ToggleState.On, ToggleState.Off)
            End Get
            Set(value As ToggleState)
                Checked = (value = ToggleState.On)
            End Set
        End Property
        Public Property IsChecked As Boolean
            Get
                Return Checked
            End Get
            Set(value As Boolean)
                Checked = value
            End Set
        End Property
        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            MyBase.OnCheckedChanged(e)
            RaiseEvent ToggleStateChanged(Me, New StateChangedEventArgs(ToggleState))
        End Sub
    End Class

    ' Telerik's HTML-like text formatting ("<html>" text with <b>, <i>, <u>, <span style='color:…'>, <br>): the words
    ' are drawn run after run, each run in its weight and colour, the tags are not shown.
    Friend Module HtmlText
        Friend Const GlyphWidth As Integer = 17
        Private ReadOnly Tokens As New System.Text.RegularExpressions.Regex("<[^>]*>|[^<]+")
        Friend Function IsHtml(text As String) As Boolean
            Return text IsNot Nothing AndAlso text.StartsWith("<html>", StringComparison.OrdinalIgnoreCase)
        End Function
        ' Draws the runs from the bounds' top left corner (or only measures them) and returns the size they take.
        Friend Function Render(g As Graphics, text As String, font As Font, fore As Color, origin As Point) As Size
            Dim x = origin.X, y = origin.Y, width = 0, style = FontStyle.Regular, colours As New Stack(Of Color)
            Dim line = TextRenderer.MeasureText("X", font).Height
            For Each m As System.Text.RegularExpressions.Match In Tokens.Matches(text)
                Dim t = m.Value.ToLowerInvariant()
                If t.StartsWith("<") Then
                    Dim colour = System.Text.RegularExpressions.Regex.Match(t, "color\s*[:=]\s*['""]?\s*(#[0-9a-f]{6}|[a-z]+)")
                    Select Case System.Text.RegularExpressions.Regex.Match(t, "^</?\s*([a-z]+)").Groups(1).Value
                        Case "b" : style = If(t.StartsWith("</"), style And Not FontStyle.Bold, style Or FontStyle.Bold)
                        Case "i" : style = If(t.StartsWith("</"), style And Not FontStyle.Italic, style Or FontStyle.Italic)
                        Case "u" : style = If(t.StartsWith("</"), style And Not FontStyle.Underline, style Or FontStyle.Underline)
                        Case "br" : x = origin.X : y += line
                        Case "span", "color", "font"
                            If t.StartsWith("</") Then
                                If colours.Count > 0 Then colours.Pop()
                            Else
                                colours.Push(If(colour.Success, ColorTranslator.FromHtml(colour.Groups(1).Value), If(colours.Count > 0, colours.Peek(), fore)))
                            End If
                    End Select
                    Continue For
                End If
                ' A line break in the words starts a new line, as <br> does.
                Dim lines = System.Net.WebUtility.HtmlDecode(m.Value).Replace(vbCrLf, vbLf).Split(ControlChars.Lf)
                For i As Integer = 0 To lines.Length - 1
                    If i > 0 Then x = origin.X : y += line
                    Using f As New Font(font, style)
                        Dim size = TextRenderer.MeasureText(lines(i), f, New Size(Integer.MaxValue, Integer.MaxValue), TextFormatFlags.NoPadding)
                        If g IsNot Nothing Then TextRenderer.DrawText(g, lines(i), f, New Point(x, y), If(colours.Count > 0, colours.Peek(), fore), TextFormatFlags.NoPadding)
                        x += size.Width
                    End Using
                    width = Math.Max(width, x - origin.X)
                Next
            Next
            Return New Size(width, y - origin.Y + line)
        End Function
        Friend Function Measure(text As String, font As Font) As Size
            Return Render(Nothing, text, font, Color.Empty, Point.Empty)
        End Function
        ' A check box or radio button with such a text: its glyph at the left, the runs beside it, both centred
        ' on the control's height (a disabled one greyed).
        Friend Sub PaintButton(c As ButtonBase, e As PaintEventArgs, glyph As Action(Of Graphics, Rectangle, ButtonState), checked As Boolean)
            Dim state = If(checked, ButtonState.Checked, ButtonState.Normal) Or If(c.Enabled, ButtonState.Normal, ButtonState.Inactive)
            glyph(e.Graphics, New Rectangle(0, (c.Height - 13) \ 2, 13, 13), state)
            Dim size = Measure(c.Text, c.Font)
            Render(e.Graphics, c.Text, c.Font, If(c.Enabled, c.ForeColor, SystemColors.GrayText), New Point(GlyphWidth, Math.Max(0, (c.Height - size.Height) \ 2)))
        End Sub
    End Module

    Partial Public Class RadLabel
        Inherits Label
        Public Sub New()
            AutoSize = True
        End Sub
        ' A text in Telerik's "<html>" markup is shown, and sized, as its words without the tags.
        Private ReadOnly Property IsHtml As Boolean
            Get
                Return Text.StartsWith("<html>", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property
        Private ReadOnly Property Shown As String
            Get
                Dim t = System.Text.RegularExpressions.Regex.Replace(Text, "<br\s*/?>", vbCrLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                Return System.Net.WebUtility.HtmlDecode(System.Text.RegularExpressions.Regex.Replace(t, "<[^>]*>", ""))
            End Get
        End Property
        Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
            If Not IsHtml Then Return MyBase.GetPreferredSize(proposedSize)
            Return TextRenderer.MeasureText(Shown, Font) + Padding.Size
        End Function
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If Not IsHtml Then MyBase.OnPaint(e) : Return
            ' A label not sized to its text wraps it at its width (Telerik's TextWrap, on by default), as a Label does.
            TextRenderer.DrawText(e.Graphics, Shown, Font, ClientRectangle, ForeColor, TextFormatFlags.Left Or If(TextWrap AndAlso Not AutoSize, TextFormatFlags.WordBreak, TextFormatFlags.Left))
        End Sub
        Public Property TextAlignment As ContentAlignment
            Get
                Return TextAlign
            End Get
            Set(value As ContentAlignment)
                TextAlign = value
            End Set
        End Property
        Public Property TextWrap As Boolean = True
        Public ReadOnly Property LabelElement As RadLabelElement
            Get
                Static el As RadLabelElement
                If el Is Nothing Then el = New RadLabelElement() With {.Owner = Me}
                Return el
            End Get
        End Property
    End Class

    ' A label shown in a status or command strip; the one of a RadLabel passes its text to it.
    Partial Public Class RadLabelElement
        Inherits ToolStripStatusLabel
        Friend Owner As Label

        ' The first element of a RadLabel's tree is its label element.
        Public Shared Narrowing Operator CType(e As RadElement) As RadLabelElement
            Dim l = TryCast(e?.Owner, RadLabel)
            Return If(l IsNot Nothing, l.LabelElement, New RadLabelElement())
        End Operator
        Public Property Visibility As ElementVisibility
            Get
                Return If(Visible OrElse (Owner Is Nothing AndAlso Parent Is Nothing AndAlso Available), ElementVisibility.Visible, ElementVisibility.Collapsed)
            End Get
            Set(value As ElementVisibility)
                Visible = (value = ElementVisibility.Visible)
            End Set
        End Property
        Public Property TextAlignment As ContentAlignment
            Get
                Return If(Owner IsNot Nothing, Owner.TextAlign, TextAlign)
            End Get
            Set(value As ContentAlignment)
                TextAlign = value
                If Owner IsNot Nothing Then Owner.TextAlign = value
            End Set
        End Property
        Public Overrides Property Text As String
            Get
                Return If(Owner IsNot Nothing, Owner.Text, MyBase.Text)
            End Get
            Set(value As String)
                If Owner IsNot Nothing Then Owner.Text = value Else MyBase.Text = value
            End Set
        End Property
        Public Overrides Property ForeColor As Color
            Get
                Return If(Owner IsNot Nothing, Owner.ForeColor, MyBase.ForeColor)
            End Get
            Set(value As Color)
                If Owner IsNot Nothing Then Owner.ForeColor = value Else MyBase.ForeColor = value
            End Set
        End Property
    End Class

    Partial Public Class RadTextBoxBase
        Inherits TextBox
        Public ReadOnly Property TextBoxElement As RadTextBoxElement
            Get
                Static el As RadTextBoxElement
                If el Is Nothing Then el = New RadTextBoxElement() With {.Owner = Me, .TextBoxItem = New RadTextBoxItem(Me)}
                Return el
            End Get
        End Property
    End Class

    Partial Public Class RadTextBox
        Inherits RadTextBoxBase
    End Class

    Partial Public Class RadMaskedEditBox
        Inherits MaskedTextBox
        Public Property Value As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing, "", value.ToString())
            End Set
        End Property
    End Class

    Partial Public Class RadDateTimePicker
        Inherits DateTimePicker
        Public Property [ReadOnly] As Boolean
    End Class

    Partial Public Class RadPanel
        Inherits Panel
        Public Property AutoScrollToCurrentControl As Boolean = True
    End Class

    Partial Public Class RadScrollablePanel
        Inherits Panel
        Public ReadOnly Property PanelContainer As Panel
        Public Sub New()
            PanelContainer = New Panel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
            Controls.Add(PanelContainer)
        End Sub
    End Class

    Partial Public Class RadGroupBox
        Inherits GroupBox
        Public Property HeaderText As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property
    End Class

    ' The caption strip of a borderless form: shows the text and moves its form when dragged.
    Partial Public Class RadTitleBar
        Inherits Label
        Private _down As Point
        Private _form As Form
        Public Property AllowResize As Boolean
        Public Sub New()
            Height = 24
            TextAlign = ContentAlignment.MiddleLeft
        End Sub
        ' Telerik's bar shows its form's caption: taken when the bar is placed on the form and again whenever the caption changes.
        Protected Overrides Sub OnParentChanged(e As EventArgs)
            If _form IsNot Nothing Then RemoveHandler _form.TextChanged, AddressOf FormTextChanged
            MyBase.OnParentChanged(e)
            _form = FindForm()
            If _form IsNot Nothing Then
                AddHandler _form.TextChanged, AddressOf FormTextChanged
                Text = _form.Text
            End If
        End Sub
        Private Sub FormTextChanged(sender As Object, e As EventArgs)
            Text = _form.Text
        End Sub
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            _down = e.Location
        End Sub
        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim f As Form = FindForm()
            If e.Button = MouseButtons.Left AndAlso f IsNot Nothing AndAlso f.TopLevel Then
                f.Location = New Point(f.Left + e.X - _down.X, f.Top + e.Y - _down.Y)
            End If
        End Sub
    End Class

    Partial Public Class RadProgressBar
        Inherits ProgressBar
        Public Property Value1 As Integer
            Get
                Return Value
            End Get
            Set(v As Integer)
                Value = Math.Max(Minimum, Math.Min(Maximum, v))
            End Set
        End Property
    End Class

    Partial Public Class RadStatusStrip
        Inherits StatusStrip
    End Class

    Partial Public Class RadPropertyGrid
        Inherits PropertyGrid
    End Class

    ' One property shown by a property grid from a RadPropertyStore.
    Partial Public Class PropertyStoreItem
        Public ReadOnly Property PropertyType As Type
        Public ReadOnly Property PropertyName As String
        Public Property Value As Object
        Public Property Description As String
        Public Property Category As String
        Public Property [ReadOnly] As Boolean
        Public Property Label As String
        Public Sub New(propertyType As Type, propertyName As String, value As Object, Optional description As String = "", Optional category As String = "", Optional isReadOnly As Boolean = False)
            Me.PropertyType = propertyType
            Me.PropertyName = propertyName
            Me.Value = value
            Me.Description = description
            Me.Category = category
            [ReadOnly] = isReadOnly
        End Sub
    End Class

    ' A bag of properties; a property grid given it as SelectedObject shows its items.
    Partial Public Class RadPropertyStore
        Inherits CustomTypeDescriptor
        Private ReadOnly _items As New List(Of PropertyStoreItem)
        Public Sub Add(item As PropertyStoreItem)
            _items.Add(item)
        End Sub
        Public Sub Add(propertyType As Type, propertyName As String, value As Object)
            _items.Add(New PropertyStoreItem(propertyType, propertyName, value))
        End Sub
        Default Public ReadOnly Property Item(name As String) As PropertyStoreItem
            Get
                Return _items.FirstOrDefault(Function(i) i.PropertyName = name)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property
        Public Overrides Function GetProperties() As PropertyDescriptorCollection
            Return New PropertyDescriptorCollection(_items.Select(Function(i) CType(New StoreItemDescriptor(i), PropertyDescriptor)).ToArray())
        End Function
        Public Overrides Function GetProperties(attributes As Attribute()) As PropertyDescriptorCollection
            Return GetProperties()
        End Function
        Public Overrides Function GetPropertyOwner(pd As PropertyDescriptor) As Object
            Return Me
        End Function

        Private Partial Class StoreItemDescriptor
            Inherits PropertyDescriptor
            Private ReadOnly _item As PropertyStoreItem
            Sub New(item As PropertyStoreItem)
                MyBase.New(item.PropertyName, {New CategoryAttribute(item.Category), New DescriptionAttribute(item.Description)})
                _item = item
            End Sub
            Public Overrides ReadOnly Property ComponentType As Type
                Get
                    Return GetType(RadPropertyStore)
                End Get
            End Property
            Public Overrides ReadOnly Property IsReadOnly As Boolean
                Get
                    Return _item.ReadOnly
                End Get
            End Property
            Public Overrides ReadOnly Property PropertyType As Type
                Get
                    Return _item.PropertyType
                End Get
            End Property
            Public Overrides Function CanResetValue(component As Object) As Boolean
                Return False
            End Function
            Public Overrides Function GetValue(component As Object) As Object
                Return _item.Value
            End Function
            Public Overrides Sub ResetValue(component As Object)
            End Sub
            Public Overrides Sub SetValue(component As Object, value As Object)
                _item.Value = value
            End Sub
            Public Overrides Function ShouldSerializeValue(component As Object) As Boolean
                Return False
            End Function
        End Class
    End Class

    Partial Public Class RadItemsPopupControl
        Inherits Telerik.WinControls.ModuleTypes.RadItemsPopupControl
    End Class

    Partial Public Class RadListView
        Inherits ListView
    End Class

    ' The open list of a drop-down.
    Partial Public Class RadEditorPopupControlBase
        Private ReadOnly _box As ComboBox
        Friend Sub New(box As ComboBox)
            _box = box
        End Sub
        ''' <summary>
        ''' The reason is ignored and the list is simply closed. In Telerik the reason is passed on
        ''' to the popup's closing and closed events as their close reason.
        ''' </summary>
        Public Sub ClosePopup(reason As RadPopupCloseReason)
            _box.DroppedDown = False
        End Sub
        Public ReadOnly Property IsVisible As Boolean
            Get
                Return _box.DroppedDown
            End Get
        End Property
    End Class

    Public Enum RadPopupCloseReason
        Mouse = 0
        Keyboard = 1
        CloseCalled = 2
    End Enum

End Namespace
