' When the form loads, it sets the background, caption and key preview, runs EsopFill while
' IsFormLoaded is False, then sets the flag True and calls TotalFieldLocation with Panel2's
' height.
Partial Public Class frmESOPPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmEsop_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.Text = "ESOP/sweat equity share"
        Me.IsFormLoaded = False
        Me.KeyPreview = True
        Call EsopFill()
        Me.IsFormLoaded = True
        Call TotalFieldLocation(Panel2.Height)
    End Sub
End Class
