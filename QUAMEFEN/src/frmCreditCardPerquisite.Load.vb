' On load, sets the background, fills the credit card data, then places the total fields using
' Panel2's height.
Imports System.Data.SqlClient

Partial Public Class frmCreditCardPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmCreditCard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GlobalRevisedFunction.ChangeBackGroundImage(Me)
        ' IsFormLoaded stays False for the whole fill and becomes True only after it finishes.
        Me.IsFormLoaded = False

        Call CreditCardFill()
        Me.IsFormLoaded = True
        Call TotalFieldLocation(Me.Panel2.Height)
    End Sub

End Class
