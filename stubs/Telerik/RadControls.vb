' Stands in for Telerik UI for WinForms: what every Telerik control offers: the theme name and the element
' tree (kept, not drawn); the controls the code takes as RadControl implement it with their look settings.
Namespace Telerik.WinControls.UI

    Partial Public Class RadTextBoxBase
        Implements RadControl
        Public Property ThemeName As String Implements RadControl.ThemeName
        Public ReadOnly Property RootElement As RootRadElement Implements RadControl.RootElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement Implements RadControl.GetChildAt
            Return RootOf(Me).GetChildAt(index)
        End Function
        Private Property RcBackColor As Color Implements RadControl.BackColor
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property
        Private Property RcForeColor As Color Implements RadControl.ForeColor
            Get
                Return ForeColor
            End Get
            Set(value As Color)
                ForeColor = value
            End Set
        End Property
        Private Property RcFont As Font Implements RadControl.Font
            Get
                Return Font
            End Get
            Set(value As Font)
                Font = value
            End Set
        End Property
        Private Property RcMinimumSize As Size Implements RadControl.MinimumSize
            Get
                Return MinimumSize
            End Get
            Set(value As Size)
                MinimumSize = value
            End Set
        End Property
    End Class

    Partial Public Class RadButtonBase
        Implements RadControl
        Public Property ThemeName As String Implements RadControl.ThemeName
        Public ReadOnly Property RootElement As RootRadElement Implements RadControl.RootElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement Implements RadControl.GetChildAt
            Return RootOf(Me).GetChildAt(index)
        End Function
        Private Property RcBackColor As Color Implements RadControl.BackColor
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property
        Private Property RcForeColor As Color Implements RadControl.ForeColor
            Get
                Return ForeColor
            End Get
            Set(value As Color)
                ForeColor = value
            End Set
        End Property
        Private Property RcFont As Font Implements RadControl.Font
            Get
                Return Font
            End Get
            Set(value As Font)
                Font = value
            End Set
        End Property
        Private Property RcMinimumSize As Size Implements RadControl.MinimumSize
            Get
                Return MinimumSize
            End Get
            Set(value As Size)
                MinimumSize = value
            End Set
        End Property
    End Class

    Partial Public Class RadPanel
        Implements RadControl
        Public Property ThemeName As String Implements RadControl.ThemeName
        Public ReadOnly Property RootElement As RootRadElement Implements RadControl.RootElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement Implements RadControl.GetChildAt
            Return RootOf(Me).GetChildAt(index)
        End Function
        Private Property RcBackColor As Color Implements RadControl.BackColor
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property
        Private Property RcForeColor As Color Implements RadControl.ForeColor
            Get
                Return ForeColor
            End Get
            Set(value As Color)
                ForeColor = value
            End Set
        End Property
        Private Property RcFont As Font Implements RadControl.Font
            Get
                Return Font
            End Get
            Set(value As Font)
                Font = value
            End Set
        End Property
        Private Property RcMinimumSize As Size Implements RadControl.MinimumSize
            Get
                Return MinimumSize
            End Get
            Set(value As Size)
                MinimumSize = value
            End Set
        End Property
    End Class

    Partial Public Class RadTreeView
        Implements RadControl
        Public Property ThemeName As String Implements RadControl.ThemeName
        Public ReadOnly Property RootElement As RootRadElement Implements RadControl.RootElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement Implements RadControl.GetChildAt
            Return RootOf(Me).GetChildAt(index)
        End Function
        Private Property RcBackColor As Color Implements RadControl.BackColor
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property
        Private Property RcForeColor As Color Implements RadControl.ForeColor
            Get
                Return ForeColor
            End Get
            Set(value As Color)
                ForeColor = value
            End Set
        End Property
        Private Property RcFont As Font Implements RadControl.Font
            Get
                Return Font
            End Get
            Set(value As Font)
                Font = value
            End Set
        End Property
        Private Property RcMinimumSize As Size Implements RadControl.MinimumSize
            Get
                Return MinimumSize
            End Get
            Set(value As Size)
                MinimumSize = value
            End Set
        End Property
    End Class

    Partial Public Class RadLabel
        Implements RadControl
        Public Property ThemeName As String Implements RadControl.ThemeName
        Public ReadOnly Property RootElement As RootRadElement Implements RadControl.RootElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement Implements RadControl.GetChildAt
            Return RootOf(Me).GetChildAt(index)
        End Function
        Private Property RcBackColor As Color Implements RadControl.BackColor
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property
        Private Property RcForeColor As Color Implements RadControl.ForeColor
            Get
                Return ForeColor
            End Get
            Set(value As Color)
                ForeColor = value
            End Set
        End Property
        Private Property RcFont As Font Implements RadControl.Font
            Get
                Return Font
            End Get
            Set(value As Font)
                Font = value
            End Set
        End Property
        Private Property RcMinimumSize As Size Implements RadControl.MinimumSize
            Get
                Return MinimumSize
            End Get
            Set(value As Size)
                MinimumSize = value
            End Set
        End Property
    End Class

    Partial Public Class RadDropDownList
        Implements RadControl
        Public Property ThemeName As String Implements RadControl.ThemeName
        Public ReadOnly Property RootElement As RootRadElement Implements RadControl.RootElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement Implements RadControl.GetChildAt
            Return RootOf(Me).GetChildAt(index)
        End Function
        Private Property RcBackColor As Color Implements RadControl.BackColor
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property
        Private Property RcForeColor As Color Implements RadControl.ForeColor
            Get
                Return ForeColor
            End Get
            Set(value As Color)
                ForeColor = value
            End Set
        End Property
        Private Property RcFont As Font Implements RadControl.Font
            Get
                Return Font
            End Get
            Set(value As Font)
                Font = value
            End Set
        End Property
        Private Property RcMinimumSize As Size Implements RadControl.MinimumSize
            Get
                Return MinimumSize
            End Get
            Set(value As Size)
                MinimumSize = value
            End Set
        End Property
    End Class

    Partial Public Class RadCheckBox
        Implements RadControl
        Public Property ThemeName As String Implements RadControl.ThemeName
        Public ReadOnly Property RootElement As RootRadElement Implements RadControl.RootElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement Implements RadControl.GetChildAt
            Return RootOf(Me).GetChildAt(index)
        End Function
        Private Property RcBackColor As Color Implements RadControl.BackColor
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property
        Private Property RcForeColor As Color Implements RadControl.ForeColor
            Get
                Return ForeColor
            End Get
            Set(value As Color)
                ForeColor = value
            End Set
        End Property
        Private Property RcFont As Font Implements RadControl.Font
            Get
                Return Font
            End Get
            Set(value As Font)
                Font = value
            End Set
        End Property
        Private Property RcMinimumSize As Size Implements RadControl.MinimumSize
            Get
                Return MinimumSize
            End Get
            Set(value As Size)
                MinimumSize = value
            End Set
        End Property
    End Class

    Partial Public Class RadGroupBox
        Implements RadControl
        Public Property ThemeName As String Implements RadControl.ThemeName
        Public ReadOnly Property RootElement As RootRadElement Implements RadControl.RootElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement Implements RadControl.GetChildAt
            Return RootOf(Me).GetChildAt(index)
        End Function
        Private Property RcBackColor As Color Implements RadControl.BackColor
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property
        Private Property RcForeColor As Color Implements RadControl.ForeColor
            Get
                Return ForeColor
            End Get
            Set(value As Color)
                ForeColor = value
            End Set
        End Property
        Private Property RcFont As Font Implements RadControl.Font
            Get
                Return Font
            End Get
            Set(value As Font)
                Font = value
            End Set
        End Property
        Private Property RcMinimumSize As Size Implements RadControl.MinimumSize
            Get
                Return MinimumSize
            End Get
            Set(value As Size)
                MinimumSize = value
            End Set
        End Property
    End Class

    Partial Public Class RadForm
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class

    Partial Public Class RadToggleButton
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class

    Partial Public Class RadRadioButton
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class

    Partial Public Class RadMaskedEditBox
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class

    Partial Public Class RadDateTimePicker
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class

    Partial Public Class RadScrollablePanel
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class

    Partial Public Class RadTitleBar
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class

    Partial Public Class RadProgressBar
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class

    Partial Public Class RadStatusStrip
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class

    Partial Public Class RadPropertyGrid
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class

    Partial Public Class RadListView
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class

    Partial Public Class RadListControl
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class

    Partial Public Class RadPageView
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class

    Partial Public Class RadGridView
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class

    Partial Public Class RadCommandBar
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class

    Partial Public Class RadMenu
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class

    Partial Public Class RadContextMenu
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class

    Partial Public Class RadPivotGrid
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class

End Namespace

Namespace Telerik.WinControls.UI.Docking
    Partial Public Class RadDock
        Public Property ThemeName As String
        Public ReadOnly Property RootElement As RootRadElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement
            Return RootOf(Me).GetChildAt(index)
        End Function
    End Class
End Namespace
