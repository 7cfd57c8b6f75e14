' On load, sets background and key preview, resets Counter, and fills the loan data while
' IsFormLoaded is False, setting it True afterwards.
Partial Public Class frmInterestFreeConcessionPerquisite
    Inherits Telerik.WinControls.UI.RadForm


    Private Sub frmInterestFreeConcessionalLoan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        IsFormLoaded = False
        Me.KeyPreview = True
        Counter = 0

        InterestFreeConcessionalLoanFilll()
        IsFormLoaded = True

        ' Totals are positioned only after the fill, from Panel2's current height.
        TotalFieldLocation(Panel2.Height)

    End Sub
End Class
