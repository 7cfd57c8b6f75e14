' Recomputes a deduction entry's tax amounts from its payment amount and per-component rates, then
' fills in the totals and the challan balance. Calculate reads state shared with the rest of the
' form (LoadType1, gCurrentFormCode, gCurrentFinyear, AmountChangeFromPayment, roundoffanxflag,
' roundingPoints, BalAmount, TotTDSAmount) and writes its results back into the text boxes. Option
' Compare Text makes every "=" comparison of codes below case-insensitive.
Option Compare Text
Imports DataAccessLayer
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports GenerateSelectionQuary
Imports Telerik.WinControls.Data
Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub Calculate()

        ' While LoadType1 is True the method returns before touching any field.
        If LoadType1 = True Then Exit Sub


        ' For 26Q from year 2025 on with the threshold box unchecked, the statutory rates, the
        ' applied TDS rate and the present TDS are zeroed first. The TDS amount worked out below
        ' then comes out as 0, but the surcharge and cess rates are not cleared here.
        If gCurrentFormCode = "26Q" And gCurrentFinyear >= 2025 And threshLimit.Checked = False Then
            dTxRate = 0
            dSurRate = 0
            dECessRate = 0
            dShecRate = 0
            txtOtherRateTDSAct.Text = 0
            txtOtherRateSurchargeAct.Text = 0
            txtOtherRateECAct.Text = 0
            txtOtherRateSHECAct.Text = 0


            txtOtherRateTDSOth.Text = 0
            TxtTDSPres.Text = 0
        End If

        Select Case gCurrentFormCode
            Case "24Q"
                ' For 24Q only the four present amounts are summed. The rates and amounts are left
                ' as entered.
                TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
            Case Else
                ' For 27EQ with CheckBox1 ticked, both cess rates are cleared before any amount is
                ' computed from them.
                If (CheckBox1.Checked = True And gCurrentFormCode = "27EQ") Then
                    txtOtherRateECOth.Text = 0
                    txtOtherRateSHECOth.Text = 0
                End If
                If AmountChangeFromPayment = True Then
                    Dim IsNewCode As Boolean = False
                    Try
                        ' If SelectedItem is Nothing, the exception is swallowed and IsNewCode
                        ' stays False, so the single payment amount is used.
                        If cmbOtherSectionCode.SelectedItem.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.SelectedItem.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.SelectedItem.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.SelectedItem.Text = "194NFT" Then IsNewCode = True

                    Catch ex As Exception

                    End Try


                    If (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") And gCurrentFinyear >= 2019 And IsNewCode = True Then
                        ' Amount A is used unless it is zero and B is positive. For example, A =
                        ' 0, B = 50000 and a TDS rate of 2 give 1000.
                        If Val(TxtPaymentAmtA.Text) = 0 And Val(TxtPaymentAmtB.Text) > 0 Then
                            ' IIf returns 0 whenever amount times rate is zero or negative, so a
                            ' negative amount or rate never yields a negative tax.
                            TxtTDSPres.Text = IIf(Val(TxtPaymentAmtB.Text) * Val(txtOtherRateTDSOth.Text) > 0, Val(TxtPaymentAmtB.Text) * Val(txtOtherRateTDSOth.Text) / 100, 0)
                            TxtSurPres.Text = IIf(Val(TxtPaymentAmtB.Text) * Val(txtOtherRateSurchargeOth.Text) > 0, Val(TxtPaymentAmtB.Text) * Val(txtOtherRateSurchargeOth.Text) / 100, 0)
                            TxtECessPres.Text = IIf(Val(TxtPaymentAmtB.Text) * Val(txtOtherRateECOth.Text) > 0, Val(TxtPaymentAmtB.Text) * Val(txtOtherRateECOth.Text) / 100, 0)
                            TxtSHECPres.Text = IIf(Val(TxtPaymentAmtB.Text) * Val(txtOtherRateSHECOth.Text) > 0, Val(TxtPaymentAmtB.Text) * Val(txtOtherRateSHECOth.Text) / 100, 0)
                        Else

                            TxtTDSPres.Text = IIf(Val(TxtPaymentAmtA.Text) * Val(txtOtherRateTDSOth.Text) > 0, Val(TxtPaymentAmtA.Text) * Val(txtOtherRateTDSOth.Text) / 100, 0)
                            TxtSurPres.Text = IIf(Val(TxtPaymentAmtA.Text) * Val(txtOtherRateSurchargeOth.Text) > 0, Val(TxtPaymentAmtA.Text) * Val(txtOtherRateSurchargeOth.Text) / 100, 0)
                            TxtECessPres.Text = IIf(Val(TxtPaymentAmtA.Text) * Val(txtOtherRateECOth.Text) > 0, Val(TxtPaymentAmtA.Text) * Val(txtOtherRateECOth.Text) / 100, 0)
                            TxtSHECPres.Text = IIf(Val(TxtPaymentAmtA.Text) * Val(txtOtherRateSHECOth.Text) > 0, Val(TxtPaymentAmtA.Text) * Val(txtOtherRateSHECOth.Text) / 100, 0)

                        End If
                    Else

                        ' For example, a payment of 100000 at a TDS rate of 10 gives 10000.
                        TxtTDSPres.Text = IIf(Val(TxtPaymentAmt.Text) * Val(txtOtherRateTDSOth.Text) > 0, Val(TxtPaymentAmt.Text) * Val(txtOtherRateTDSOth.Text) / 100, 0)
                        TxtSurPres.Text = IIf(Val(TxtPaymentAmt.Text) * Val(txtOtherRateSurchargeOth.Text) > 0, Val(TxtPaymentAmt.Text) * Val(txtOtherRateSurchargeOth.Text) / 100, 0)
                        TxtECessPres.Text = IIf(Val(TxtPaymentAmt.Text) * Val(txtOtherRateECOth.Text) > 0, Val(TxtPaymentAmt.Text) * Val(txtOtherRateECOth.Text) / 100, 0)
                        TxtSHECPres.Text = IIf(Val(TxtPaymentAmt.Text) * Val(txtOtherRateSHECOth.Text) > 0, Val(TxtPaymentAmt.Text) * Val(txtOtherRateSHECOth.Text) / 100, 0)
                    End If

                    ' Math.Round uses banker's rounding by default, so 2.5 becomes 2 and 3.5
                    ' becomes 4 when rounding to whole units.
                    If roundoffanxflag = True Then

                        TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 0)
                        TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 0)
                        TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 0)
                        TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 0)
                    Else
                        TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), roundingPoints)
                        TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), roundingPoints)
                        TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), roundingPoints)
                        TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), roundingPoints)
                    End If

                End If
                ' The cess rates were cleared before the amounts above were worked out, so the
                ' amounts and the total rate both reflect the zero.
                If (CheckBox1.Checked = True And gCurrentFormCode = "27EQ") Then
                    txtOtherRateECOth.Text = 0
                    txtOtherRateSHECOth.Text = 0
                End If
                ' Formatted to four decimals; for example, rates 2, 0, 0, 0 give "2.0000".
                txtOtherRateTotalOth.Text = Format(Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text), "0.0000")

        End Select


        ' Recomputed for every form code, so the 24Q sum above is repeated here.
        TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
        TextBox5.Text = Val(TextBox12.Text)
        ' For the listed note codes TextBox6 keeps its current value. Every other code copies the
        ' total into it.
        Select Case cmbOtherSectionCode.Text.Trim
            Case "393(3)-1-Note 2", "393(1)-8(iv)-Note 6", "393(1)-8(vi)-Note 6"

            Case "393(3)-2-Note 2"

            Case Else

                TextBox6.Text = Val(TextBox5.Text)


        End Select

        TxtTDSPres.Text = TxtTDSPres.Text


        ' Runs only when a transaction is set. The total is rounded to one decimal and then
        ' floored before it is subtracted. For example, BalAmount 500, TotTDSAmount 2000 and a
        ' total of 1234.56 give 2500 - 1234 = 1266.
        If Len(gCurrentTransaction) > 0 Then
            TxtChallanAmount.Text = Val(BalAmount) + Val(TotTDSAmount)
            TxtChallanAmount.Text = Math.Round(Val(TxtChallanAmount.Text) - Val(Math.Floor(Math.Round(Convert.ToDecimal(TextBox12.Text), 1))), roundingPoints)
        End If
    End Sub

End Class
