' Stands in for one member of System.Windows.Forms.SplitContainer that fails under Mono: SplitterDistance
' set while Panel2 is collapsed. Mono drops the value and, when Panel2 is shown again, lays the panels out
' at a distance of its own; the .NET Framework keeps the value and lays them out at it. Here the value set
' while Panel2 is collapsed is applied when Panel2 is shown again. Everything else is Mono's own SplitContainer.
Namespace WinFormsStandIn

    Public Class SplitContainer
        Inherits System.Windows.Forms.SplitContainer

        Private kept As Integer = -1

        Public Shadows Property SplitterDistance As Integer
            Get
                Return MyBase.SplitterDistance
            End Get
            Set(value As Integer)
                kept = If(Panel2Collapsed, value, -1)
                MyBase.SplitterDistance = value
            End Set
        End Property

        Public Shadows Property Panel2Collapsed As Boolean
            Get
                Return MyBase.Panel2Collapsed
            End Get
            Set(value As Boolean)
                MyBase.Panel2Collapsed = value
                If Not value AndAlso kept >= 0 Then MyBase.SplitterDistance = kept : kept = -1
            End Set
        End Property

    End Class

End Namespace
