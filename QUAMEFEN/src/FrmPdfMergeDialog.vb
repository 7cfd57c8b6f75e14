''' <summary>
''' Dialog offering three external PDF-merging websites through clickable labels. Each label handler
''' first checks connectivity, then either opens its site in the default browser or shows a notice.
''' The constructor turns on composited painting for the window, and Escape both closes and disposes
''' the form.
''' </summary>
Public Class FrmPdfMergeDialog

    Public Sub New()

        ' This call is required by the designer.

        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim i As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' GetWindowLong returned the current extended style, and OR-ing in WS_EX_COMPOSITED adds
        ' double-buffered painting of child controls while keeping every flag already set.
        i = i Or NativeWinAPI.WS_EX_COMPOSITED
        ' Writing the combined value back applies it; reading Me.Handle above already forced the
        ' window handle to exist.
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, i)

    End Sub

    Private Sub FrmPdfMergeDialog_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Asc turns the Char into its code, 27 for Escape, which equals the numeric value of
        ' Keys.Escape.
        If Asc(e.KeyChar) = System.Windows.Forms.Keys.Escape Then
            Me.Close()
            ' Dispose follows Close so the form's resources are also released on the Escape path.
            Me.Dispose()
        End If
    End Sub

    Private Sub lblPdf24Q_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPdf24Q.Click
        Try
            ' The connectivity check runs before any launch; without a connection only the notice
            ' appears and no process starts.
            If IsConnectionAvailable() = True Then
                ' Process.Start with a web address hands it to the shell, which opens it in the
                ' default browser.
                System.Diagnostics.Process.Start("https://tools.pdf24.org/en/?source=creator")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception is reported through getErrorMsg and then logged, so a failed launch
            ' does not escape the click handler.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    Private Sub lblCombinePdf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCombinePdf.Click
        Try
            ' Same pattern as the first label, pointing to a different site.
            If IsConnectionAvailable() = True Then
                System.Diagnostics.Process.Start("https://combinepdf.com/")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub lblSmallPdf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSmallPdf.Click
        Try
            If IsConnectionAvailable() = True Then
                System.Diagnostics.Process.Start("https://smallpdf.com/")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
End Class
