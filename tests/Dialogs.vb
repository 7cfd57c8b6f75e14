' Test helper: runs a piece of the program and answers each modal dialog (message boxes
' included) that it opens, keeping the dialog's texts so that a test can check what the user
' was told. A dialog that work takes on (returns True for) is left to it and not answered.
Public Class Dialogs
    Public Shared Function Answer(ByVal action As Action, Optional ByVal reply As DialogResult = DialogResult.OK, Optional ByVal work As Func(Of Form, Boolean) = Nothing) As List(Of String)
        Dim seen As New List(Of String), taken As New HashSet(Of Form)
        Dim watcher As New Timer With {.Interval = 100}
        AddHandler watcher.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If f.Modal AndAlso f.Visible AndAlso Not taken.Contains(f) Then
                        seen.Add(TextsOf(f))
                        If work IsNot Nothing AndAlso work(f) Then taken.Add(f) Else f.DialogResult = reply
                    End If
                Next
            End Sub
        watcher.Start()
        Try
            action()
        Finally
            watcher.Stop()
            watcher.Dispose()
        End Try
        Return seen
    End Function

    Private Shared Function TextsOf(ByVal c As Control) As String
        Dim parts As New List(Of String) From {c.Text}
        For Each child As Control In c.Controls
            parts.Add(TextsOf(child))
        Next
        Return String.Join(" ", parts.Where(Function(p) p <> ""))
    End Function
End Class
