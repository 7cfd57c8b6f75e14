Imports Telerik.WinControls

Public Class FilingDates

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Set WS_EX_COMPOSITED additional window style for Double Buffering
        Dim Current As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' OR keeps the window's existing extended styles; setting WS_EX_COMPOSITED alone would
        ' clear them.
        Current = Current Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, Current)

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub FilingDates_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape arrives as character code 27, which equals Keys.Escape.
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

End Class
