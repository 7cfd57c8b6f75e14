''' <summary>
''' Statement cancellation step of the older correction workspace (frmRevisedMaster): asks whether
''' the whole statement is to be cancelled and sets CancelFlagRevised ("Y" cancels, "N" keeps), as
''' frmRevisedM.Cancelationfile does. Written from its callers.
''' </summary>
Public Class frmCancellationinfo
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents lblInfo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnCancelStatement As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnKeep As Telerik.WinControls.UI.RadButton

    Public Sub New()
        lblInfo = New Telerik.WinControls.UI.RadLabel With {.Name = "lblInfo", .Location = New Point(10, 10), .Size = New Size(460, 40), .Text = "Cancelling the statement files a correction that cancels the whole original statement (Y)."}
        btnCancelStatement = New Telerik.WinControls.UI.RadButton With {.Name = "btnCancelStatement", .Text = "Cancel Statement", .Location = New Point(10, 60), .Size = New Size(140, 24)}
        btnKeep = New Telerik.WinControls.UI.RadButton With {.Name = "btnKeep", .Text = "Do Not Cancel", .Location = New Point(160, 60), .Size = New Size(140, 24)}
        Controls.AddRange(New Control() {lblInfo, btnCancelStatement, btnKeep})
        Name = "frmCancellationinfo"
        Text = "Cancellation of Statement"
        ClientSize = New Size(480, 100)
    End Sub

    Private Sub btnCancelStatement_Click(sender As Object, e As EventArgs) Handles btnCancelStatement.Click
        CancelFlagRevised = "Y"
        Me.Close()
    End Sub

    Private Sub btnKeep_Click(sender As Object, e As EventArgs) Handles btnKeep.Click
        CancelFlagRevised = "N"
        Me.Close()
    End Sub
End Class
