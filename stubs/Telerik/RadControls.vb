' Stands in for Telerik UI for WinForms: what every Telerik control offers: the theme name and the element
' tree (kept, not drawn), BeginInit/EndInit; the controls the code takes as RadControl implement it with their look settings.
Namespace Telerik.WinControls.UI

    Partial Public Class RadTextBoxBase
        Implements RadControl
        Implements System.ComponentModel.ISupportInitialize
        ''' <summary>
        ''' Empty in this stub, so nothing is held back between BeginInit and EndInit; Telerik's
        ''' controls put off setting up their elements and theme until EndInit. The same holds for
        ''' every BeginInit and EndInit pair below.
        ''' </summary>
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
        ''' <summary>
        ''' Only stores the name in this stub, so no theme is looked up or applied; Telerik restyles
        ''' the control's elements when ThemeName is set. The same holds for every ThemeName below.
        ''' </summary>
        Public Property ThemeName As String Implements RadControl.ThemeName
        Public ReadOnly Property RootElement As RootRadElement Implements RadControl.RootElement
            Get
                Return RootOf(Me)
            End Get
        End Property
        Public Function GetChildAt(index As Integer) As RadElement Implements RadControl.GetChildAt
            Return RootOf(Me).GetChildAt(index)
        End Function
        ''' <summary>
        ''' Telerik's RadControl is a base class that the controls inherit these properties from.
        ''' Here it is an interface, and each class maps its colour, font and minimum size onto the
        ''' Windows Forms control's own properties, so setting one through RadControl changes the
        ''' same value as setting it on the control.
        ''' </summary>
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
