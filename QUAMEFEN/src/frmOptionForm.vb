''' <summary>
''' Records the user's choice in the shared CryptoCls.cancelflag: cancelling sets it True and closes
''' the form, while continuing sets it False and hides the form.
''' </summary>
Friend Class frmOptionForm

    Public flgRD1 As Boolean = False
    Private Sub frmOptionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles lnkProceed.Click

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkCancel.Click
        CryptoCls.cancelflag = True
        Me.Close()
    End Sub

    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkContinue.Click
        CryptoCls.cancelflag = False
        ' Hide leaves the form loaded, whereas the cancel handler closes it.
        Me.Hide()
    End Sub
End Class
