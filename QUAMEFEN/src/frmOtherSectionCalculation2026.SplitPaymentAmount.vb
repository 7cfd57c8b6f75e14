' Reacts to edits of either split payment amount by setting the surcharge checkbox from
' TxtPaymentAmt's amount, then refreshing dependent options and recalculating.
Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub TxtPaymentAmtA_TextChanged(sender As Object, e As EventArgs) Handles TxtPaymentAmtA.TextChanged, TxtPaymentAmtB.TextChanged
        AmountChangeFromPayment = True
        ' Val gives 0 for non-numeric text, so only amounts strictly above 10000000 can tick a
        ' visible checkbox; exactly 10000000 leaves it unchecked.
        If Val(TxtPaymentAmt.Text) > 10000000 Then
            If chkSurchargeCheck.Visible Then
                chkSurchargeCheck.Checked = True
            Else
                chkSurchargeCheck.Checked = False
            End If
        Else
            chkSurchargeCheck.Checked = False
        End If
        Budget201926Q194M194NChange()
        SetHideBtnOtherSelectOption(sender.name)
        Calculate()
    End Sub

End Class
