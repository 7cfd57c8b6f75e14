' Stands in for one member of System.Windows.Forms.ErrorProvider that fails under Mono: BlinkRate
' set to 0. The .NET Framework takes a rate of 0 as "never blink" (BlinkStyle NeverBlink) and starts
' no timer; Mono keeps the 0 and its next SetError with a new text sets a Timer's Interval to 0,
' which throws. Here a rate of 0 sets NeverBlink as the .NET Framework does and leaves Mono's rate,
' any other rate is Mono's own BlinkRate. The provider stays Mono's own ErrorProvider.
Namespace WinFormsStandIn

    Public Module ErrorProviderBlinkRate

        Public Sub SetBlinkRate(ByVal provider As System.Windows.Forms.ErrorProvider, ByVal rate As Integer)
            If rate = 0 Then
                provider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
            Else
                provider.BlinkRate = rate
            End If
        End Sub

    End Module

End Namespace
