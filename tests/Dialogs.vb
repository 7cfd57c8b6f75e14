' Test helper: runs a piece of the program and answers each modal dialog (message boxes
' included) that it opens, keeping the dialog's texts so that a test can check what the user
' was told. With fileName, a file dialog gets that name typed and its Save/Open button pressed.
' A dialog that work takes on (returns True for) is left to it and not answered.
Public Class Dialogs
    Public Shared Function Answer(ByVal action As Action, Optional ByVal reply As DialogResult = DialogResult.OK, Optional ByVal fileName As String = Nothing, Optional ByVal work As Func(Of Form, Boolean) = Nothing) As List(Of String)
        Dim seen As New List(Of String), taken As New HashSet(Of Form)
        Dim watcher As New Timer With {.Interval = 100}
        AddHandler watcher.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If f.Modal AndAlso f.Visible AndAlso Not taken.Contains(f) Then
                        seen.Add(TextsOf(f))
                        If work IsNot Nothing AndAlso work(f) Then
                            taken.Add(f)
                        ElseIf fileName Is Nothing OrElse Not TypeIn(f, fileName) Then
                            f.DialogResult = reply
                        End If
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

    Private Shared Function TypeIn(ByVal f As Form, ByVal fileName As String) As Boolean
        Dim all As List(Of Control) = Descendants(f)
        Dim box = all.OfType(Of ComboBox)().FirstOrDefault(Function(b) b.DropDownStyle = ComboBoxStyle.DropDown)
        Dim accept = all.OfType(Of Button)().FirstOrDefault(Function(b) {"Save", "Open"}.Contains(b.Text.Replace("&", "")))
        If box Is Nothing OrElse accept Is Nothing Then Return False
        box.Text = fileName
        accept.PerformClick()
        Return True
    End Function

    Private Shared Function Descendants(ByVal c As Control) As List(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Descendants(x))).ToList()
    End Function

    Private Shared Function TextsOf(ByVal c As Control) As String
        Dim parts As New List(Of String) From {c.Text}
        For Each child As Control In c.Controls
            parts.Add(TextsOf(child))
        Next
        Return String.Join(" ", parts.Where(Function(p) p <> ""))
    End Function
End Class
