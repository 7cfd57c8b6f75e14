' Refreshes the present-rate tax boxes and their totals for an edited 24Q record: when
' NewEditCheck is 2, FinY is nonzero and formcode is 24Q,
' ObjTransaction.salaryTransactionCalc(FinY) decides whether the user tax amounts are copied into
' the boxes or the payment and tax fields are zeroed. EmpDataRefreshFlag is false while this runs
' and is set true on every exit, including an exception. Option Compare Text makes the formcode
' test case-insensitive, so "24q" also matches.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    Sub GetEmployeeData()
        Try
            EmpDataRefreshFlag = False
            If (NewEditCheck = 2 And (FinY <> 0) And formcode = "24Q") Then
                If ObjTransaction.salaryTransactionCalc(FinY) = True And formcode = "24Q" Then
                    If Val(TxtPaymentAmt.Text) = 0 Then
                        ObjTransaction.PaymentAmount = Val(TxtPaymentAmt.Text)
                        ObjTransaction.AmtTaxDeductedPresRate = 0
                        ' With the flag set, amounts round to whole units using banker's rounding,
                        ' so 12.5 becomes 12 and 13.5 becomes 14.
                        If roundoffanxflag = True Then
                            TxtTDSPres.Text = Math.Round(ObjTransaction.TDSAmtUser, 0)
                            TxtSurPres.Text = Math.Round(ObjTransaction.SurchargeAmtUser, 0)
                            TxtECessPres.Text = Math.Round(ObjTransaction.ECAmtUser, 0)
                            TxtSHECPres.Text = Math.Round(ObjTransaction.SHECAmtUser, 0)
                        Else
                            TxtTDSPres.Text = Math.Round(ObjTransaction.TDSAmtUser, roundingPoints)
                            TxtSurPres.Text = Math.Round(ObjTransaction.SurchargeAmtUser, roundingPoints)
                            TxtECessPres.Text = Math.Round(ObjTransaction.ECAmtUser, roundingPoints)
                            TxtSHECPres.Text = Math.Round(ObjTransaction.SHECAmtUser, roundingPoints)
                        End If
                    End If
                Else
                    TxtPaymentAmt.Text = 0
                    ObjTransaction.PaymentAmount = 0
                    ObjTransaction.AmtTaxDeductedPresRate = 0
                    TxtTDSPres.Text = 0
                    TxtSurPres.Text = 0
                    TxtECessPres.Text = 0
                    TxtSHECPres.Text = 0
                End If
                EmpDataRefreshFlag = True
                ' Val parses each box, so 100, 10, 2 and 1 give a total of 113, which TextBox5 and
                ' TextBox6 then copy.
                TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
                TextBox5.Text = TextBox12.Text
                TextBox6.Text = TextBox5.Text

            End If
            EmpDataRefreshFlag = True
        Catch ex As Exception
            ' A failure still restores the flag, leaving the boxes as far as they had been
            ' updated.
            EmpDataRefreshFlag = True
        End Try
    End Sub
End Class
