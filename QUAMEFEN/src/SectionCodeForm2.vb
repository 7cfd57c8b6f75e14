''' <summary>
''' The pop-up list of sections (Act 2025 codes) that frmOtherSectionCalculation2026 opens from its section
''' box: the given grid fills the form, and Escape closes it.
''' </summary>
Public Class SectionCodeForm2
    Inherits Form

    Public Sub New(ByVal grid As Telerik.WinControls.UI.RadGridView)
        Text = "Select Section"
        Size = New Size(900, 500)
        grid.Dock = DockStyle.Fill
        Controls.Add(grid)
    End Sub

    Private Sub SectionCodeForm2_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub
End Class
