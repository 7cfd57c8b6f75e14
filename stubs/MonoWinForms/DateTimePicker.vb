' Stands in for one member of System.Windows.Forms.DateTimePicker that fails under Mono: Mono's
' Text setter reads the text only in the picker's exact display format, so "01-04-1952" is
' refused where the .NET Framework reads it as a date of the current culture. And its drop-down
' calendar lays each day and day name out in a cell one font line high with StringFormatFlags.LineLimit,
' which Mono's text drawing then leaves empty, so no day is drawn to pick; here that calendar's format
' lays the line out as the .NET Framework's calendar draws it. And a new value (typed, picked or set by code) raises
' TextChanged after ValueChanged, as the .NET Framework's does; Mono's raises ValueChanged only. Everything else is
' Mono's own DateTimePicker.
Namespace WinFormsStandIn

    Public Class DateTimePicker
        Inherits System.Windows.Forms.DateTimePicker

        Public Sub New()
            Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            Dim calendar = GetType(System.Windows.Forms.DateTimePicker).GetField("month_calendar", flags)?.GetValue(Me)
            Dim format = CType(GetType(System.Windows.Forms.MonthCalendar).GetField("centered_format", flags)?.GetValue(calendar), Drawing.StringFormat)
            If format IsNot Nothing Then format.FormatFlags = format.FormatFlags And Not Drawing.StringFormatFlags.LineLimit
        End Sub

        Protected Overrides Sub OnValueChanged(eventargs As EventArgs)
            MyBase.OnValueChanged(eventargs)
            OnTextChanged(EventArgs.Empty)
        End Sub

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
