''' <summary>Shows which PDF file OpenPdfFile was given and opens it in the system's PDF viewer.</summary>
Public Class FrmPdfViewer
    Inherits Form

    ''' <summary>
    ''' Must be set before the form is shown, because the Shown handler reads it once to set the
    ''' link text and open the file.
    ''' </summary>
    Public FilePath As String = ""
    Private WithEvents lnkFile As New LinkLabel With {.Left = 15, .Top = 15, .Width = 470, .Height = 40}
    ''' <summary>
    ''' Being the CancelButton with a Cancel result, this button and the Esc key both close the form
    ''' when it is shown as a dialog.
    ''' </summary>
    Private ReadOnly btnClose As New Button With {.Text = "Close", .Left = 405, .Top = 65, .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.Text = "PDF" : Me.ClientSize = New Size(500, 100)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog : Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False : Me.MinimizeBox = False : Me.CancelButton = btnClose
        Me.Controls.AddRange({lnkFile, btnClose})
    End Sub

    ''' <summary>
    ''' The file opens once when the form first appears, and again on each link click.
    ''' </summary>
    Private Sub FrmPdfViewer_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        lnkFile.Text = FilePath
        OpenFile()
    End Sub

    Private Sub lnkFile_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkFile.LinkClicked
        OpenFile()
    End Sub

    Private Sub OpenFile()
        Try
            Process.Start(FilePath)
        Catch ex As Exception
            ShowMessage("Please install a valid application for these type of files.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
End Class
