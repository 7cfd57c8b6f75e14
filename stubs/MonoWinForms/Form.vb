' Stands in for one member of System.Windows.Forms.Form that fails under Mono: Close. Mono's
' ShowDialog disables every open form, forms hosted in a panel too, and its Close then ignores a
' disabled form, and any other form while a modal dialog is active; the .NET Framework closes it.
' Such a form is closed here as the .NET Framework closes it: the closing events (which may
' cancel), the closed events, then Dispose. Everything else is Mono's own Form.
Namespace WinFormsStandIn

    Public Class Form
        Inherits System.Windows.Forms.Form

        Public Shadows Sub Close()
            Dim active As System.Windows.Forms.Form = ActiveForm
            If Modal OrElse Not IsHandleCreated OrElse (Enabled AndAlso (active Is Nothing OrElse active Is Me OrElse Not active.Modal)) Then
                MyBase.Close()
                Return
            End If
            Dim e As New FormClosingEventArgs(CloseReason.UserClosing, False)
            OnClosing(e)
            OnFormClosing(e)
            If e.Cancel Then Return
            OnClosed(EventArgs.Empty)
            OnFormClosed(New FormClosedEventArgs(CloseReason.UserClosing))
            Dispose()
        End Sub

    End Class

End Namespace
