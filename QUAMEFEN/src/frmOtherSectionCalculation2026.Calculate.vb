' Recomputes the withholding tax components on this form from the payment amount and the
' per-component rates, totals them, and derives the challan amount. Control runs from an early
' exit during loading, through an optional zeroing of rates, to a per-form branch that fills the
' component fields, then to the shared totals in TextBox12, TextBox5 and TextBox6. It reads shared
' globals for the form code, financial year, rounding settings and balances. Option Compare Text
' makes every string comparison here, including the Select Case on section and form codes,
' case-insensitive.
Option Compare Text

Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm


    Public Sub Calculate()

        ' While LoadType1 is set, nothing is recalculated, so field values being loaded are left
        ' as they are.
        If LoadType1 = True Then

            Exit Sub

        End If

        ' For 26Q from 2025 with threshLimit unchecked, every rate and component is set to zero.
        ' The steps below still run, so the totals and the challan deduction come out as 0.
        If gCurrentFormCode = "26Q" And gCurrentFinyear >= 2025 And Not threshLimit.Checked Then
            dTxRate = 0
            dSurRate = 0
            dECessRate = 0
            dShecRate = 0
            txtOtherRateTDSAct.Text = 0
            txtOtherRateSurchargeAct.Text = 0
            txtOtherRateECAct.Text = 0
            txtOtherRateSHECAct.Text = 0
            txtOtherRateTDSOth.Text = 0
            txtOtherRateSurchargeOth.Text = 0
            txtOtherRateECOth.Text = 0
            txtOtherRateSHECOth.Text = 0
            TxtTDSPres.Text = 0
            TxtSurPres.Text = 0
            TxtECessPres.Text = 0
            TxtSHECPres.Text = 0
        End If


        Select Case gCurrentFormCode
            ' For 24Q the component fields are only summed, never recomputed from rates.
            Case "24Q"

                TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) +
                       Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)

            Case Else

                ' Components are recomputed only when AmountChangeFromPayment is set. Otherwise
                ' their current text is kept and only totalled.
                If AmountChangeFromPayment = True Then
                    Dim UseNewLogic As Boolean = False

                    ' If SelectedItem is Nothing, the exception is swallowed and UseNewLogic stays
                    ' False, so the single TxtPaymentAmt path is used.
                    Try
                        Select Case cmbOtherSectionCode.SelectedItem.Text
                            Case "393(3)-5.D(a)",
                                 "393(3)-5.D(b)",
                                 "393(3)-5.D(b)",
                                 "194NFT"

                                UseNewLogic = True
                        End Select

                    Catch ex As Exception
                    End Try

                    If (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") And
                     gCurrentFinyear >= 2019 And
                     (UseNewLogic) = True Then

                        ' Amount B is used only when A is zero and B is positive, otherwise A. For
                        ' example, A=0, B=10000 and a TDS rate of 2 give 200.
                        If Val(TxtPaymentAmtA.Text) = 0 And Val(TxtPaymentAmtB.Text) > 0 Then

                            ' Each component is amount × rate / 100. A zero or negative product
                            ' yields 0, so a blank amount or rate gives 0 rather than a negative
                            ' tax.
                            TxtTDSPres.Text = IIf(Val(TxtPaymentAmtB.Text) * Val(txtOtherRateTDSOth.Text) > 0, (Val(TxtPaymentAmtB.Text) * Val(txtOtherRateTDSOth.Text) / 100), 0)
                            TxtSurPres.Text = IIf(Val(TxtPaymentAmtB.Text) * Val(txtOtherRateSurchargeOth.Text) > 0, (Val(TxtPaymentAmtB.Text) * Val(txtOtherRateSurchargeOth.Text) / 100), 0)
                            TxtECessPres.Text = IIf(Val(TxtPaymentAmtB.Text) * Val(txtOtherRateECOth.Text) > 0, (Val(TxtPaymentAmtB.Text) * Val(txtOtherRateECOth.Text) / 100), 0)
                            TxtSHECPres.Text = IIf(Val(TxtPaymentAmtB.Text) * Val(txtOtherRateSHECOth.Text) > 0, (Val(TxtPaymentAmtB.Text) * Val(txtOtherRateSHECOth.Text) / 100), 0)
                        Else

                            TxtTDSPres.Text = IIf(Val(TxtPaymentAmtA.Text) * Val(txtOtherRateTDSOth.Text) > 0, (Val(TxtPaymentAmtA.Text) * Val(txtOtherRateTDSOth.Text) / 100), 0)
                            TxtSurPres.Text = IIf(Val(TxtPaymentAmtA.Text) * Val(txtOtherRateSurchargeOth.Text) > 0, (Val(TxtPaymentAmtA.Text) * Val(txtOtherRateSurchargeOth.Text) / 100), 0)
                            TxtECessPres.Text = IIf(Val(TxtPaymentAmtA.Text) * Val(txtOtherRateECOth.Text) > 0, (Val(TxtPaymentAmtA.Text) * Val(txtOtherRateECOth.Text) / 100), 0)
                            TxtSHECPres.Text = IIf(Val(TxtPaymentAmtA.Text) * Val(txtOtherRateSHECOth.Text) > 0, (Val(TxtPaymentAmtA.Text) * Val(txtOtherRateSHECOth.Text) / 100), 0)
                        End If
                    Else

                        TxtTDSPres.Text = IIf(Val(TxtPaymentAmt.Text) * Val(txtOtherRateTDSOth.Text) > 0, (Val(TxtPaymentAmt.Text) * Val(txtOtherRateTDSOth.Text) / 100), 0)
                        TxtSurPres.Text = IIf(Val(TxtPaymentAmt.Text) * Val(txtOtherRateSurchargeOth.Text) > 0, (Val(TxtPaymentAmt.Text) * Val(txtOtherRateSurchargeOth.Text) / 100), 0)
                        TxtECessPres.Text = IIf(Val(TxtPaymentAmt.Text) * Val(txtOtherRateECOth.Text) > 0, (Val(TxtPaymentAmt.Text) * Val(txtOtherRateECOth.Text) / 100), 0)
                        TxtSHECPres.Text = IIf(Val(TxtPaymentAmt.Text) * Val(txtOtherRateSHECOth.Text) > 0, (Val(TxtPaymentAmt.Text) * Val(txtOtherRateSHECOth.Text) / 100), 0)
                    End If

                    ' Math.Round on a Double rounds halves to even, so 2.5 becomes 2 when rounding
                    ' to whole units.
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

                ' The cess rates are cleared after the amounts were computed, so this pass changes
                ' only the total rate below, not the components.
                If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                    txtOtherRateECOth.Text = 0
                    txtOtherRateSHECOth.Text = 0
                End If

                ' The total rate is shown with four decimals, e.g. 10 + 0 + 0 + 0 gives "10.0000".
                txtOtherRateTotalOth.Text = Format(Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text), "0.0000")

        End Select

        ' This runs for every form code, so the 24Q sum above is repeated here with the same
        ' result.
        TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) +
                      Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)

LblRoundOff:

        TextBox5.Text = Val(TextBox12.Text)


        ' These four codes leave TextBox6 unchanged. Any other code copies the total into it.
        Select Case cmbOtherSectionCode.Text.Trim
            Case "393(3)-1-Note 2",
                 "393(1)-8(iv)-Note 6",
                 "393(1)-8(vi)-Note 6"
            Case "393(3)-2-Note 2"

            Case Else

                TextBox6.Text = Val(TextBox5.Text)

        End Select

        TxtTDSPres.Text = TxtTDSPres.Text

        ' The challan amount is BalAmount + TotTDSAmount minus the total, rounded to one decimal
        ' and then floored. For example, 1000 + 500 − floor(199.96 → 200.0) = 1300.
        ' Convert.ToDecimal throws on text that is not numeric.
        If Len(gCurrentTransaction) > 0 Then
            TxtChallanAmount.Text = Val(BalAmount) + Val(TotTDSAmount)
            TxtChallanAmount.Text = Math.Round(Val(TxtChallanAmount.Text) - Val(Math.Floor(Math.Round(Convert.ToDecimal(TextBox12.Text), 1))), roundingPoints)
        End If

    End Sub


End Class
