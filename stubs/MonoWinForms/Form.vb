' Stands in for two members of System.Windows.Forms.Form that fail under Mono: Close, and the
' owning of message boxes. Mono's ShowDialog disables every open form, forms hosted in a panel
' too, and its Close then ignores a disabled form, and any other form while a modal dialog is
' active; the .NET Framework closes it. Such a form is closed here as the .NET Framework closes
' it: the closing events (which may cancel), the closed events, then Dispose. Mono's message box
' is a Form owned by the form given, else by the modal form of the moment, and is never disposed;
' a closed form that is never disposed is finalized together with its boxes, and a box's finalizer
' takes itself off that form after the form's fonts are finalized (GDI+ InvalidParameter ends the
' program). A form hidden or closed here lets go of the closed forms it owns. Everything else is
' Mono's own Form.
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

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            If Not Visible Then
                For Each box In OwnedForms
                    If Not box.Visible Then box.Owner = Nothing
                Next
            End If
            MyBase.OnVisibleChanged(e)
        End Sub

    End Class

End Namespace
