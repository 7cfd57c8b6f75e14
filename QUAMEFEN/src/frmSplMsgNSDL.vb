' A popup message form: closing it by any route runs NsdlConverter, Escape closes it, and its link
' opens a web site only after a connection check passes, otherwise showing a notice.
Partial Public NotInheritable Class FrmSplMsgNSDL
    Private Sub FrmSplMsgNSDL_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This runs on every close, so both the Escape key and the window's close button reach
        ' NsdlConverter.
        Call NsdlConverter()
    End Sub
    Private Sub FrmSplMsgNSDL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub FrmSplMsgNSDL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    Private Sub LinkLabelClickhere_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelClickhere.LinkClicked
        Try
            ' Any exception from the check, the launch or the notice goes to getErrorMsg.
            If IsConnectionAvailable() Then
                Process.Start("https://www.tdscpc.gov.in/en/home.html")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

        Catch ex As Exception
            Call getErrorMsg()
        End Try
    End Sub
    Public Sub New()


        InitializeComponent()
        'Remove flickering on popup form.
        Dim iExStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' Or keeps the existing extended styles and adds compositing, which double-buffers the
        ' painting of the form and its children.
        iExStyle = iExStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, iExStyle)
    End Sub
End Class
