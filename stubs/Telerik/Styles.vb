' Stands in for Telerik UI for WinForms: the styling elements (primitives, layout panels, item elements).
' They form one chain so that any element of a control's tree can be taken as any of them, as the
' designer code does; they keep the values set on them and draw nothing.

Namespace Telerik.WinControls.UI
    Partial Public Class LightVisualElement
        Inherits RadItem
        Public Shared ReadOnly BorderBoxStyleProperty As New RadProperty("BorderBoxStyle")
        Public Shared ReadOnly BorderDrawModeProperty As New RadProperty("BorderDrawMode")
        Public Shared ReadOnly DrawBorderProperty As New RadProperty("DrawBorder")
        Public Property BackColor2 As Color
        Public Property BackColor3 As Color
        Public Property BackColor4 As Color
        Public Property BorderColor As Color
        Public Property GradientStyle As GradientStyles
        Public Property NumberOfColors As Integer
        Public Property DrawFill As Boolean
        Public Property DrawBorder As Boolean
        Public Property TextWrap As Boolean
        Public Property TextAlignment As ContentAlignment
        Public Property Image As Image
        Public Property TextImageRelation As TextImageRelation
        Public Property BorderBoxStyle As BorderBoxStyle
        Public Property BorderDrawMode As BorderDrawModes
        Public Property BorderLeftColor As Color
        Public Property BorderTopColor As Color
        Public Property BorderRightColor As Color
        Public Property BorderBottomColor As Color
        Public Property BorderLeftShadowColor As Color
        Public Property BorderTopShadowColor As Color
        Public Property BorderRightShadowColor As Color
        Public Property BorderBottomShadowColor As Color
        Public Property BorderLeftWidth As Single
        Public Property BorderTopWidth As Single
        Public Property BorderRightWidth As Single
        Public Property BorderBottomWidth As Single
        Public Property ZIndex As Integer
    End Class
End Namespace

Namespace Telerik.WinControls.Primitives
    Partial Public Class BorderPrimitive
        Inherits UI.LightVisualElement
        Public Property BorderSelected As Boolean
        Public Property BoxStyle As BorderBoxStyle
        Public Property Width As Single
        Public Property LeftWidth As Single
        Public Property TopWidth As Single
        Public Property RightWidth As Single
        Public Property LeftColor As Color
        Public Property RightColor As Color
        Public Property BottomColor As Color
    End Class

    Partial Public Class FillPrimitive
        Inherits BorderPrimitive
    End Class

    Partial Public Class TextPrimitive
        Inherits FillPrimitive
    End Class

    Partial Public Class TextBoxTextElement
        Inherits TextPrimitive
        Public Property ShadowDepth As Integer
    End Class
End Namespace

Namespace Telerik.WinControls.Layouts
    Partial Public Class ImageAndTextLayoutPanel
        Inherits Primitives.TextBoxTextElement
    End Class
End Namespace

Namespace Telerik.WinControls.UI
    Partial Public Class RadTextBoxElement
        Inherits Layouts.ImageAndTextLayoutPanel
        Public Overridable Property TextAlign As HorizontalAlignment
        ' The item hosting the text box itself.
        Public Property TextBoxItem As RadTextBoxItem
    End Class

    Partial Public Class RadTextBoxItem
        Inherits RadHostItem
        Public Sub New(box As TextBox)
            MyBase.New(box)
        End Sub
        Public ReadOnly Property TextBoxControl As TextBox
            Get
                Return CType(HostedControl, TextBox)
            End Get
        End Property
    End Class

    Partial Public Class RadButtonElement
        Inherits RadTextBoxElement
        Private _fill As Primitives.FillPrimitive
        Public ReadOnly Property ButtonFillElement As Primitives.FillPrimitive
            Get
                ' In Telerik, ButtonFillElement returns the fill primitive that is a child of the
                ' button element and paints its background. In this stub it is a separate element,
                ' created on the first read and kept for later reads, and never added to this
                ' element's children, so values set on it style nothing.
                If _fill Is Nothing Then _fill = New RootRadElement()
                Return _fill
            End Get
        End Property
    End Class

    Partial Public Class RadPageViewElement
        Inherits RadButtonElement
        Public Property ItemSpacing As Integer
    End Class

    Partial Public Class RadPageViewStripElement
        Inherits RadPageViewElement
        Public Property StripButtons As StripViewButtons
        Public Property ShowItemCloseButton As Boolean
    End Class

    Partial Public Class RadPageViewItem
        Inherits RadPageViewStripElement
    End Class

    <Flags>
    Public Enum StripViewButtons
        None = 0
        LeftScrollButton = 1
        RightScrollButton = 2
        Scroll = 3
        Close = 4
        ItemList = 8
        Auto = 16
        [Default] = 12
        VS = 24
        All = 31
    End Enum
End Namespace

Namespace Telerik.WinControls.Primitives
    ' The last link of the element chain: an element usable as any of the element types above.
    Partial Public Class StyleChain
        Inherits UI.RadPageViewItem
    End Class
End Namespace
