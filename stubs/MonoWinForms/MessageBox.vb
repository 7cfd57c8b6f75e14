' Stands in for one member of Mono's message box (System.Windows.Forms.MessageBox+MessageBoxForm, which
' MessageBox.Show, MsgBox and the Telerik stand-in's RadMessageBox show) that fails: ProcessDialogChar.
' On "I" or "i" Mono's box clicks its third button, the Ignore button, without looking whether it has
' one, so an OK, OK/Cancel, Yes/No or Retry/Cancel box throws a NullReferenceException. Windows' box
' ignores a letter that names none of its buttons: such a letter is taken out of the queue here before
' Mono's box sees it. The filter is added once, by the first Form of this stand-in or RadMessageBox.
Namespace WinFormsStandIn

    Public NotInheritable Class MessageBoxLetters
        Implements IMessageFilter

        Private Shared _added As Boolean

        Public Shared Sub Add()
            If _added Then Return
            _added = True
            System.Windows.Forms.Application.AddMessageFilter(New MessageBoxLetters())
        End Sub

        Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If m.Msg <> &H102 OrElse (m.WParam.ToInt32() <> AscW("i"c) AndAlso m.WParam.ToInt32() <> AscW("I"c)) Then Return False
            Dim box As System.Windows.Forms.Form = Control.FromChildHandle(m.HWnd)?.FindForm()
            Return box IsNot Nothing AndAlso box.GetType().FullName = "System.Windows.Forms.MessageBox+MessageBoxForm" AndAlso
                Not box.Controls.OfType(Of Button)().Any(Function(b) b.Text = "Ignore")
        End Function

    End Class

End Namespace
