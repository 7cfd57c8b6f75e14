' Stands in for one member of System.Windows.Forms.ErrorProvider that fails under Mono: BlinkRate
' set to 0. The .NET Framework takes a rate of 0 as "never blink" (BlinkStyle NeverBlink) and starts
' no timer; Mono keeps the 0 and its next SetError with a new text sets a Timer's Interval to 0,
' which throws. A rate of 0 is kept here as the .NET Framework keeps it. Everything else is Mono's
' own ErrorProvider.
Namespace WinFormsStandIn

    Public Class ErrorProvider
        Inherits System.Windows.Forms.ErrorProvider

        Public Shadows Property BlinkRate As Integer
            Get
                Return If(BlinkStyle = ErrorBlinkStyle.NeverBlink, 0, MyBase.BlinkRate)
            End Get
            Set(value As Integer)
                If value = 0 Then
                    BlinkStyle = ErrorBlinkStyle.NeverBlink
                Else
                    MyBase.BlinkRate = value
                End If
            End Set
        End Property

    End Class

End Namespace
