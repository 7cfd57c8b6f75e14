''' <summary>
''' Hidden host for the pop-up windows of the TRACES pages (frmTracesNEW, FrmTracesNewSelenium):
''' their NewWindow2 hands the pop-up to Wb1, so that files the portal offers in a new window are
''' downloaded from the same session.
''' </summary>
Public Class FrmDownload
    Inherits System.Windows.Forms.Form

    Friend WithEvents Wb1 As WebBrowserEx

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Wb1 = New WebBrowserEx()
        Me.SuspendLayout()
        Me.Wb1.Dock = DockStyle.Fill
        Me.Wb1.Name = "Wb1"
        Me.Wb1.ScriptErrorsSuppressed = True
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.Wb1)
        Me.Name = "FrmDownload"
        Me.ShowInTaskbar = False
        Me.Text = "Download"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>A pop-up of the pop-up opens in another hidden FrmDownload.</summary>
    Private Sub Wb1_NewWindow2(sender As Object, e As WebBrowserNewWindow2EventArgs) Handles Wb1.NewWindow2
        Dim NewWb As New FrmDownload
        NewWb.Show()
        NewWb.Hide()
        e.ppDisp = NewWb.Wb1.Application
        NewWb.Wb1.RegisterAsBrowser = True
    End Sub

    ''' <summary>The pop-up closes itself once the file is handed over: the hidden form goes with it.</summary>
    Private Sub Wb1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles Wb1.DocumentCompleted
        If Wb1.Document Is Nothing OrElse Wb1.Document.Body Is Nothing Then Me.Close()
    End Sub
End Class
