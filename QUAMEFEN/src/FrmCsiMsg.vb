' Shows a small dialog titled with the product name and painted with the shared background image.
' Its link opens the web page for downloading the .CSI file in the default browser, but only after
' a connection check passes. Otherwise it tells the user that an internet connection is needed.
' The button closes the dialog.
Imports DataAccessLayer

Public Class FrmCsiMsg

    Private Sub FrmCsiMsg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.Text = sProdName
    End Sub

    Private Sub RadButton1_Click(sender As Object, e As EventArgs) Handles RadButton1.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            ' The connection is checked before launching, so an offline user gets a message
            ' instead of a browser error page. Process.Start hands the address to the shell, which
            ' opens the default browser.
            If IsConnectionAvailable() Then
                System.Diagnostics.Process.Start("https://eportal.incometax.gov.in/iec/foservices/#/download-csi-file/tan-user-details")
            Else
                ShowMessage("Internet connection is required to download .CSI file.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception from the check or the browser launch is reported through getErrorMsg,
            ' so it never escapes the click handler.
            getErrorMsg()
        End Try
    End Sub

    Private Sub RadTextBox1_TextChanged(sender As Object, e As EventArgs) Handles RadTextBox1.TextChanged

    End Sub
End Class
