' Stands in for one member of System.Windows.Forms.DateTimePicker that fails under Mono: Mono's
' Text setter reads the text only in the picker's exact display format, so "01-04-1952" is
' refused where the .NET Framework reads it as a date of the current culture. Everything else is
' Mono's own DateTimePicker.
Namespace WinFormsStandIn

    Public Class DateTimePicker
        Inherits System.Windows.Forms.DateTimePicker

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                Me.Value = Date.Parse(value, Globalization.CultureInfo.CurrentCulture)
            End Set
        End Property

    End Class

End Namespace
