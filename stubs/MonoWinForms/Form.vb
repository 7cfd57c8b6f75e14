' Stands in for five members of System.Windows.Forms.Form that fail under Mono: Close, ShowDialog,
' ValidateChildren as a closing form calls it, the owning of message boxes, and the size set on a tool window. Mono's
' ShowDialog disables every open form, forms hosted in a panel too, and its Close then ignores a
' disabled form, and any other form while a modal dialog is active; the .NET Framework closes it.
' Such a form is closed here as the .NET Framework closes it: the closing events (which may
' cancel), the closed events, then Dispose. Mono's ShowDialog re-enables the forms it disabled only
' when the dialog's closed events are raised, so a dialog that ends by hiding itself (Visible = False,
' which ends ShowDialog on both) leaves them disabled; the .NET Framework re-enables them whenever
' the dialog's loop ends. A form that closes (WM_CLOSE) validates under Mono every control it holds, its
' hosted forms' too; the .NET Framework validates only the focused control (Validate(True)), which is
' done here through Mono's own ValidateControl. Mono's message box is a Form owned by the form given,
' else by the modal form of the moment, and is never disposed; a closed form that is never disposed is
' finalized together with its boxes, and a box's finalizer takes itself off that form after the form's
' fonts are finalized (GDI+ InvalidParameter ends the program). A form hidden or closed here lets go of
' the closed forms it owns. Everything else is Mono's own Form.
Namespace WinFormsStandIn

    Public Class Form
        Inherits System.Windows.Forms.Form

        ' The letters Mono's message boxes fail on (MessageBox.vb), for every box from here on.
        Shared Sub New()
            MessageBoxLetters.Add()
        End Sub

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

        Public Shadows Function ShowDialog() As DialogResult
            Return ShowDialog(Nothing)
        End Function

        Public Shadows Function ShowDialog(owner As IWin32Window) As DialogResult
            Dim disabled = System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().Where(Function(f) f IsNot Me AndAlso f.Enabled).ToList()
            Try
                Return MyBase.ShowDialog(owner)
            Finally
                For Each f In disabled.Where(Function(x) Not x.IsDisposed)
                    f.Enabled = True
                Next
            End Try
        End Function

        Private _closeMessage As Boolean

        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg <> &H10 Then MyBase.WndProc(m) : Return
            _closeMessage = True
            Try
                MyBase.WndProc(m)
            Finally
                _closeMessage = False
            End Try
        End Sub

        Public Overrides Function ValidateChildren() As Boolean
            If Not _closeMessage Then Return MyBase.ValidateChildren()
            Dim focused As Control = ActiveControl
            While TypeOf focused Is ContainerControl AndAlso CType(focused, ContainerControl).ActiveControl IsNot Nothing
                focused = CType(focused, ContainerControl).ActiveControl
            End While
            If focused Is Nothing OrElse Not focused.Focused OrElse Not focused.CausesValidation Then Return True
            Return CBool(GetType(ContainerControl).GetMethod("ValidateControl", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Me, New Object() {focused}))
        End Function

        ' Mono raises the size asked of a tool window to at least 37 x 22 (27 x 22 fixed), a title bar; the .NET
        ' Framework keeps it (its minimum track size holds only for the other borders), so a program that sizes
        ' such a form before showing it reads back the size it set.
        Protected Overrides Sub SetBoundsCore(x As Integer, y As Integer, width As Integer, height As Integer, specified As BoundsSpecified)
            MyBase.SetBoundsCore(x, y, width, height, specified)
            If IsHandleCreated OrElse (FormBorderStyle <> FormBorderStyle.SizableToolWindow AndAlso FormBorderStyle <> FormBorderStyle.FixedToolWindow) Then Return
            UpdateBounds(Left, Top, If((specified And BoundsSpecified.Width) <> 0, width, Me.Width), If((specified And BoundsSpecified.Height) <> 0, height, Me.Height))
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
