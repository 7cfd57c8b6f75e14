' Stands in for Telerik UI for WinForms (Telerik.WinControls): elements, themes, message box.
' Style elements keep the values set on them and draw nothing; the controls are Windows Forms' own.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices

Namespace Telerik.WinControls

    Public Enum ElementVisibility
        Visible = 0
        Hidden = 1
        Collapsed = 2
    End Enum

    Public Enum GradientStyles
        Solid = 0
        Linear = 1
        Radial = 2
        Glass = 3
        OfficeGlass = 4
        Gel = 5
        Vista = 6
    End Enum

    Public Enum BorderBoxStyle
        SingleBorder = 0
        FourBorders = 1
        OuterInnerBorders = 2
    End Enum

    Public Enum BorderDrawModes
        RightOverTop = 0
        TopOverRight = 1
        HorizontalOverVertical = 2
    End Enum

    Public Enum RadDropDownStyle
        DropDown = 0
        DropDownList = 1
    End Enum

    Public Enum RadGridViewBeginEditMode
        BeginEditOnKeystroke = 0
        BeginEditOnKeystrokeOrF2 = 1
        BeginEditOnF2 = 2
        BeginEditOnClick = 3
        BeginEditProgrammatically = 4
    End Enum

    Public Enum RadMessageIcon
        None = 0
        Info = 1
        Question = 2
        Exclamation = 3
        [Error] = 4
    End Enum

    ' Identifies a styling property of an element (SetValue/GetValue keep it by this key).
    Partial Public Class RadProperty
        Public ReadOnly Property Name As String
        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    ' Every element of a control's element tree. It keeps the values set on it and draws nothing.
    Partial Public Class RadElement
        Public Shared ReadOnly ZIndexProperty As New RadProperty("ZIndex")
        Private ReadOnly _children As New Dictionary(Of Integer, RadElement)
        Private ReadOnly _values As New Dictionary(Of RadProperty, Object)

        ' Element i of this one; made on first use, so a value set on it is kept.
        Public Function GetChildAt(index As Integer) As RadElement
            Dim c As RadElement = Nothing
            If Not _children.TryGetValue(index, c) Then
                c = New RootRadElement() With {.Owner = Owner}
                _children(index) = c
            End If
            Return c
        End Function

        Public Sub SetValue(p As RadProperty, value As Object)
            _values(p) = value
        End Sub

        Public Function GetValue(p As RadProperty) As Object
            Dim v As Object = Nothing
            _values.TryGetValue(p, v)
            Return v
        End Function

        Public Overridable Property Visibility As ElementVisibility
        Public Property Alignment As ContentAlignment
        Public Property AutoSize As Boolean = True
        Public Property MinSize As Size
        Public Property Padding As Padding
        Public Property Margin As Padding
        Public Property Enabled As Boolean = True
        Public Property Tag As Object
        Public Property Name As String
        Public Property ShouldPaint As Boolean = True
        Public Property StretchHorizontally As Boolean
        Public Property StretchVertically As Boolean
        Public Property ApplyShapeToControl As Boolean
        Public Property UseDefaultDisabledPaint As Boolean
        Public Property Shape As Object
        ' The control whose element tree holds this element.
        Public Property Owner As Control
    End Class

    Partial Public Class VisualElement
        Inherits RadElement
        Public Overridable Property BackColor As Color
        Public Overridable Property ForeColor As Color
        Public Overridable Property Font As Font
        Public Property SmoothingMode As Drawing2D.SmoothingMode
    End Class

    Partial Public Class RadItem
        Inherits VisualElement
        Public Event KeyPress As KeyPressEventHandler
        Public Event Click As EventHandler
        Private _text As String = ""
        Public Overridable Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
            End Set
        End Property
        Public Property ToolTipText As String

        Public Sub PerformClick()
            OnClick(EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnClick(e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub

        Protected Sub OnKeyPress(e As KeyPressEventArgs)
            RaiseEvent KeyPress(Me, e)
        End Sub

        ' A strip or menu item taken as a RadItem: text and click pass to it.
        Public Shared Narrowing Operator CType(item As ToolStripItem) As RadItem
            Return If(item Is Nothing, Nothing, New ToolStripItemElement(item))
        End Operator
    End Class

    Partial Friend Class ToolStripItemElement
        Inherits RadItem
        Private ReadOnly _item As ToolStripItem
        Sub New(item As ToolStripItem)
            _item = item
        End Sub
        Public Overrides Property Text As String
            Get
                Return _item.Text
            End Get
            Set(value As String)
                _item.Text = value
            End Set
        End Property
        Protected Overrides Sub OnClick(e As EventArgs)
            _item.PerformClick()
        End Sub
    End Class

    ' The root of a control's element tree; children come from GetChildAt.
    Partial Public Class RootRadElement
        Inherits Primitives.StyleChain
    End Class

    ' What every Telerik control offers: the element tree and the theme name.
    Public Interface RadControl
        Property ThemeName As String
        ReadOnly Property RootElement As RootRadElement
        Function GetChildAt(index As Integer) As RadElement
        Property BackColor As Color
        Property ForeColor As Color
        Property Font As Font
        Property MinimumSize As Size
    End Interface

    ' Element trees and theme names of the controls, kept beside each control.
    Public Module RadControlState
        Private ReadOnly _roots As New ConditionalWeakTable(Of Object, RootRadElement)

        Public Function RootOf(c As Object) As RootRadElement
            Return _roots.GetValue(c, Function(k) New RootRadElement() With {.Owner = TryCast(k, Control)})
        End Function
    End Module

    Partial Public Class ThemeResolutionService
        Private Shared _name As String = ""

        Public Shared Property ApplicationThemeName As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property

        ' A theme package only restyles; its presence is checked and nothing is drawn from it.
        Public Shared Function LoadPackageFile(path As String) As Boolean
            Return IO.File.Exists(path)
        End Function
    End Class

    Partial Public Class RadTypeResolver
        Public Shared ReadOnly Property Instance As New RadTypeResolver()
        Public Property ResolveTypesInCurrentAssembly As Boolean
    End Class

    ' RadMessageBox shows a Windows Forms message box and returns its answer.
    Partial Public Class RadMessageBox
        Private Shared _instance As RadMessageBoxForm

        ' The letters Mono's message boxes fail on (MonoWinForms' MessageBox.vb), from the program's first box on.
        Shared Sub New()
            WinFormsStandIn.MessageBoxLetters.Add()
        End Sub

        Public Shared ReadOnly Property Instance As RadMessageBoxForm
            Get
                If _instance Is Nothing OrElse _instance.IsDisposed Then _instance = New RadMessageBoxForm()
                Return _instance
            End Get
        End Property

        Public Shared Property ThemeName As String

        Private Shared Function ToIcon(icon As RadMessageIcon) As MessageBoxIcon
            Select Case icon
                Case RadMessageIcon.Info : Return MessageBoxIcon.Information
                Case RadMessageIcon.Question : Return MessageBoxIcon.Question
                Case RadMessageIcon.Exclamation : Return MessageBoxIcon.Exclamation
                Case RadMessageIcon.Error : Return MessageBoxIcon.Error
            End Select
            Return MessageBoxIcon.None
        End Function

        Public Shared Function Show(text As String, Optional caption As String = "", Optional buttons As MessageBoxButtons = MessageBoxButtons.OK,
                                    Optional icon As RadMessageIcon = RadMessageIcon.None, Optional defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1) As DialogResult
            Return MessageBox.Show(text, caption, buttons, ToIcon(icon), defaultButton)
        End Function

        Public Shared Function Show(owner As IWin32Window, text As String, Optional caption As String = "", Optional buttons As MessageBoxButtons = MessageBoxButtons.OK,
                                    Optional icon As RadMessageIcon = RadMessageIcon.None, Optional defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1) As DialogResult
            If owner Is Nothing Then Return Show(text, caption, buttons, icon, defaultButton)
            Return MessageBox.Show(owner, text, caption, buttons, ToIcon(icon), defaultButton)
        End Function
    End Class

    ' The message box window settings (size, theme); the box itself is Windows Forms'.
    Partial Public Class RadMessageBoxForm
        Inherits Form
    End Class

    ' Also reachable as Telerik.WinControls.RadItemsPopupControl; being a module member, the name
    ' alone still means Telerik.WinControls.UI.RadItemsPopupControl where both are imported.
    Public Module ModuleTypes
        Partial Public Class RadItemsPopupControl
            Inherits ContextMenuStrip
            Public Event DropDownOpening As CancelEventHandler
            Protected Overrides Sub OnOpening(e As CancelEventArgs)
                RaiseEvent DropDownOpening(Me, e)
                If Not e.Cancel Then MyBase.OnOpening(e)
            End Sub
        End Class
    End Module

    Partial Public Class RadThemeManager
        Inherits Component
    End Class

    Partial Public Class RadHostItem
        Inherits RadItem
        Public ReadOnly Property HostedControl As Control
        Public Sub New(c As Control)
            HostedControl = c
        End Sub
    End Class

    Partial Public Class RoundRectShape
        Inherits Component
        Public Property Radius As Integer
        Public Sub New()
        End Sub
        Public Sub New(radius As Integer)
            Me.Radius = radius
        End Sub
    End Class

End Namespace

Namespace Telerik.WinControls.Enumerations
    Public Enum ToggleState
        Off = 0
        [On] = 1
        Indeterminate = 2
    End Enum
End Namespace

Namespace Telerik.WinControls.Themes
    Partial Public Class Windows8Theme
        Inherits Component
    End Class
    Partial Public Class VisualStudio2012LightTheme
        Inherits Component
    End Class
End Namespace
