' Fills the present-rate TDS, surcharge and cess boxes from a salary calculation and totals them,
' but only when NewEditCheck is 2, FinY is nonzero and formcode is 24Q, matched case-insensitively
' under Option Compare Text. EmpDataRefreshFlag is false during the work and true on every exit,
' even after an exception.
Option Compare Text

Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub GetEmployeeData()
        Try
            EmpDataRefreshFlag = False
            If (NewEditCheck = 2 And FinY <> 0 And formcode = "24Q") Then


                ' And does not short-circuit, so salaryTransactionCalc runs whenever this block is
                ' entered; a false result zeroes all the amounts.
                If (ObjTransactionRevised.salaryTransactionCalc(FinY) And formcode = "24Q") Then
                    ' Val gives 0 for blank or non-numeric text, so those also take the calculated
                    ' amounts; a nonzero payment leaves the boxes unchanged.
                    If Val(TxtPaymentAmt.Text) = 0 Then
                        ObjTransactionRevised.PaymentAmount = Val(TxtPaymentAmt.Text)
                        ObjTransactionRevised.AmtTaxDeductedPresRate = 0
                        If modCommon.roundoffanxflag = True Then
                            ' Math.Round uses banker's rounding here, so 2.5 becomes 2.
                            TxtTDSPres.Text = Math.Round(ObjTransactionRevised.TDSAmtUser, 0)
                            TxtSurPres.Text = Math.Round(ObjTransactionRevised.SurchargeAmtUser, 0)
                            TxtECessPres.Text = Math.Round(ObjTransactionRevised.ECAmtUser, 0)
                            TxtSHECPres.Text = Math.Round(ObjTransactionRevised.SHECAmtUser, 0)
                        Else
                            TxtTDSPres.Text = Math.Round(ObjTransactionRevised.TDSAmtUser, roundingPoints)
                            TxtSurPres.Text = Math.Round(ObjTransactionRevised.SurchargeAmtUser, roundingPoints)
                            TxtECessPres.Text = Math.Round(ObjTransactionRevised.ECAmtUser, roundingPoints)
                            TxtSHECPres.Text = Math.Round(ObjTransactionRevised.SHECAmtUser, roundingPoints)
                        End If
                    End If

                Else
                    TxtPaymentAmt.Text = 0
                    ObjTransactionRevised.PaymentAmount = 0
                    ObjTransactionRevised.AmtTaxDeductedPresRate = 0
                    TxtTDSPres.Text = 0
                    TxtSurPres.Text = 0
                    TxtECessPres.Text = 0
                    TxtSHECPres.Text = 0
                End If

                EmpDataRefreshFlag = True
                ' For example, 1000 + 100 + 40 + 0 gives 1140, which is then copied to TextBox5
                ' and TextBox6.
                TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
                TextBox5.Text = TextBox12.Text
                TextBox6.Text = TextBox5.Text
            End If
            EmpDataRefreshFlag = True
        Catch ex As Exception
            ' The error is discarded; only the flag is restored.
            EmpDataRefreshFlag = True
        End Try
    End Sub
End Class
