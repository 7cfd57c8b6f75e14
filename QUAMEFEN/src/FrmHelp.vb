Public Class FrmHelp
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Adds WS_EX_COMPOSITED so child controls paint double-buffered, reducing flicker.
        Dim flag As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        flag = flag Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, flag)
    End Sub
End Class
