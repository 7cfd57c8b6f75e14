' Stands in for one member of System.Windows.Forms.DateTimePicker that fails under Mono: Mono's
' Text setter reads the text only in the picker's exact display format, so "01-04-1952" is
' refused where the .NET Framework reads it as a date of the current culture. And its drop-down
' calendar lays each day and day name out in a cell one font line high with StringFormatFlags.LineLimit,
' which Mono's text drawing then leaves empty, so no day is drawn to pick; here that calendar's format
' lays the line out as the .NET Framework's calendar draws it. And a new value (typed, picked or set by code) raises
' TextChanged after ValueChanged, as the .NET Framework's does; Mono's raises ValueChanged only. And a click on the
' calendar's month arrow moves one month and a picked day closes it (Mono handled the click's release too early), a date
' of the calendar or typed beyond MinDate/MaxDate is not set on the picker (Mono's Value setter threw), and a typed date separator
' or complete two-digit day or month moves on to the next part, as Windows' picker does. Everything else is Mono's own
' DateTimePicker.
Namespace WinFormsStandIn

    Public Class DateTimePicker
        Inherits System.Windows.Forms.DateTimePicker

        Public Sub New()
            Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            Dim calendar = GetType(System.Windows.Forms.DateTimePicker).GetField("month_calendar", flags)?.GetValue(Me)
            Dim format = CType(GetType(System.Windows.Forms.MonthCalendar).GetField("centered_format", flags)?.GetValue(calendar), Drawing.StringFormat)
            If format IsNot Nothing Then format.FormatFlags = format.FormatFlags And Not Drawing.StringFormatFlags.LineLimit
            ' Windows hands the calendar a button's release after its press is handled. Under Mono the program's handler of the
            ' date the press changes runs Application.DoEvents, which handles the release inside the press: the arrow's repeat
            ' timer, started after that, ran on (the months ran by), and a picked day never closed the calendar. A release that
            ' comes during the press is handled once the press is done.
            Dim mc = TryCast(calendar, Windows.Forms.MonthCalendar)
            Dim downM = GetType(Windows.Forms.MonthCalendar).GetMethod("MouseDownHandler", flags), upM = GetType(Windows.Forms.MonthCalendar).GetMethod("MouseUpHandler", flags)
            If mc IsNot Nothing AndAlso downM IsNot Nothing AndAlso upM IsNot Nothing Then
                Dim down = CType([Delegate].CreateDelegate(GetType(Windows.Forms.MouseEventHandler), mc, downM), Windows.Forms.MouseEventHandler)
                Dim up = CType([Delegate].CreateDelegate(GetType(Windows.Forms.MouseEventHandler), mc, upM), Windows.Forms.MouseEventHandler)
                Dim pressing = False, early As Windows.Forms.MouseEventArgs = Nothing
                RemoveHandler mc.MouseDown, down
                RemoveHandler mc.MouseUp, up
                AddHandler mc.MouseDown, Sub(s, e)
                                             pressing = True
                                             early = Nothing
                                             down(s, e)
                                             pressing = False
                                             If early IsNot Nothing Then up(s, early)
                                         End Sub
                AddHandler mc.MouseUp, Sub(s, e) If pressing Then early = e Else up(s, e)
            End If
            ' The .NET Framework's picker takes no date beyond MinDate/MaxDate from its calendar (it keeps its value); Mono's
            ' sets any date the calendar moves to, and the Value setter throws.
            Dim taken = GetType(Windows.Forms.DateTimePicker).GetMethod("MonthCalendarDateChangedHandler", flags)
            If mc IsNot Nothing AndAlso taken IsNot Nothing Then
                Dim changed = CType([Delegate].CreateDelegate(GetType(Windows.Forms.DateRangeEventHandler), Me, taken), Windows.Forms.DateRangeEventHandler)
                RemoveHandler mc.DateChanged, changed
                AddHandler mc.DateChanged, Sub(s, e) If e.Start.Date.Add(Value.TimeOfDay) >= MinDate AndAlso e.Start.Date.Add(Value.TimeOfDay) <= MaxDate Then changed(s, e)
            End If
        End Sub

        ' Windows' picker moves on to the next part when the date separator is typed in a part, and when a day or month
        ' has its two digits; Mono's keeps every digit in the part selected (20/06/2026 typed became day 26).
        Protected Overrides Sub OnKeyPress(e As Windows.Forms.KeyPressEventArgs)
            Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            Dim t = GetType(Windows.Forms.DateTimePicker)
            Dim editing = Function() CInt(t.GetField("editing_part_index", flags).GetValue(Me))
            Dim wasEditing = editing() >= 0
            Dim parts = CType(t.GetField("part_data", flags).GetValue(Me), Array)
            Dim selected = CInt(t.GetMethod("GetSelectedPartIndex", flags).Invoke(Me, Nothing))
            Dim part = If(selected < 0, "", CStr(parts.GetValue(selected).GetType().GetField("value", flags).GetValue(parts.GetValue(selected))))
            ' Windows' picker takes no typed date beyond MinDate/MaxDate (it keeps its value); Mono's Value setter throws
            ' from the ended part's edit: that edit is dropped.
            Try
                MyBase.OnKeyPress(e)
                If Not Char.IsLetterOrDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsWhiteSpace(e.KeyChar) Then
                    If wasEditing Then t.GetMethod("EndDateEdit", flags).Invoke(Me, New Object() {True})
                    If wasEditing Then t.GetMethod("SelectNextPart", flags).Invoke(Me, Nothing)
                ElseIf Char.IsDigit(e.KeyChar) AndAlso editing() < 0 AndAlso {"d", "dd", "M", "MM"}.Contains(part) Then
                    t.GetMethod("SelectNextPart", flags).Invoke(Me, Nothing)
                End If
            Catch ex As Exception When TypeOf If(ex.InnerException, ex) Is ArgumentOutOfRangeException
                t.GetField("editing_part_index", flags).SetValue(Me, -1)
                Invalidate()
            End Try
        End Sub

        ' Windows' picker takes no date beyond MinDate/MaxDate from a part left half typed when it loses focus (it keeps its
        ' value); Mono's LostFocus handler ends the part's edit (PartData.Selected) and its Value setter throws: that edit is dropped.
        Protected Overrides Sub OnLostFocus(e As EventArgs)
            Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            Dim t = GetType(Windows.Forms.DateTimePicker)
            Try
                t.GetMethod("EndDateEdit", flags).Invoke(Me, New Object() {True})
            Catch ex As Reflection.TargetInvocationException When TypeOf ex.InnerException Is ArgumentOutOfRangeException
                t.GetField("editing_part_index", flags).SetValue(Me, -1)
            End Try
            MyBase.OnLostFocus(e)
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
