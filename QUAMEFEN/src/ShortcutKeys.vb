''' <summary>The list of keyboard shortcuts (the ShortcutKeys picture of the resources), shown from the legacy shell's Help menu.</summary>
Public Class ShortcutKeys
    Inherits Form

    Public Sub New()
        Dim pic As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.AutoSize, .Image = My.Resources.ShortcutKeys}
        Me.Controls.Add(New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True})
        Me.Controls(0).Controls.Add(pic)
        Me.Text = "Shortcut Keys" : Me.ClientSize = New Size(640, 480)
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub
End Class
