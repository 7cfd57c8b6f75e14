' Recomputes the tax amounts on the form from the payment amount and the four rate boxes (TDS,
' surcharge, education cess and SHEC). It then totals them and updates the challan amount. Each
' amount is the payment times the rate divided by 100, rounded either to whole units or to
' roundingPoints places, and written back as text. The sum goes into TextBox12 and is copied on to
' TextBox5 and, for most section codes, to TextBox6. Option Compare Text makes the string tests
' below case-insensitive, so "194nc" matches "194NC".
Option Compare Text

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub Calculate()
        ' Returns without touching any field while LoadType1 is True.
        If LoadType1 = True Then Exit Sub
        ' For 26Q from 2025 on with threshLimit unchecked, every rate and amount box is zeroed
        ' first, so everything calculated below comes out as zero tax.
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
            Case "24Q"
                ' For 24Q the amounts already in the boxes are only summed; nothing is recomputed
                ' from the rates.
                TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
            Case Else
                ' Amounts are rebuilt from the rates only when AmountChangeFromPayment is True;
                ' otherwise the existing amounts are kept and only the totals below change.
                If AmountChangeFromPayment = True Then
                    Dim flg194NEx As Boolean = False
                    ' If no section is selected or reading it fails, flg194NEx stays False and the
                    ' single TxtPaymentAmt value is used instead.
                    Try
                        If cmbOtherSectionCode.SelectedItem.Text = "194N" Or cmbOtherSectionCode.SelectedItem.Text = "194NC" Or cmbOtherSectionCode.SelectedItem.Text = "194NF" Or cmbOtherSectionCode.SelectedItem.Text = "194NFT" Then
                            flg194NEx = True
                        End If
                    Catch ex As Exception

                    End Try
                    If (gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q") And gCurrentFinyear >= 2019 And flg194NEx = True Then
                        ' Payment B is used only when A is zero and B is positive, so if both are
                        ' filled, A wins. Example: B = 10000 at a rate of 2 gives 10000 * 2 / 100
                        ' = 200.
                        If Val(TxtPaymentAmtA.Text) = 0 And Val(TxtPaymentAmtB.Text) > 0 Then
                            ' The greater-than-zero test turns a zero or negative product into 0
                            ' rather than a negative amount.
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

                        TxtTDSPres.Text = IIf(Val(TxtPaymentAmt.Text) * Val(txtOtherRateTDSOth.Text) > 0, Val(TxtPaymentAmt.Text) * Val(txtOtherRateTDSOth.Text) / 100, 0)
                        TxtSurPres.Text = IIf(Val(TxtPaymentAmt.Text) * Val(txtOtherRateSurchargeOth.Text) > 0, Val(TxtPaymentAmt.Text) * Val(txtOtherRateSurchargeOth.Text) / 100, 0)
                        TxtECessPres.Text = IIf(Val(TxtPaymentAmt.Text) * Val(txtOtherRateECOth.Text) > 0, Val(TxtPaymentAmt.Text) * Val(txtOtherRateECOth.Text) / 100, 0)
                        TxtSHECPres.Text = IIf(Val(TxtPaymentAmt.Text) * Val(txtOtherRateSHECOth.Text) > 0, Val(TxtPaymentAmt.Text) * Val(txtOtherRateSHECOth.Text) / 100, 0)
                    End If

                    ' Math.Round uses banker's rounding by default, so 200.5 becomes 200 and 201.5
                    ' becomes 202.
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
                ' These rates are zeroed after the amounts were computed, so within this call they
                ' affect only the total rate.
                If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                    txtOtherRateECOth.Text = 0
                    txtOtherRateSHECOth.Text = 0
                End If
                ' Example: rates of 1, 0.1 and 0.04 give "1.1400".
                txtOtherRateTotalOth.Text = Format(Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text), "0.0000")
        End Select
        ' Runs for every form code, so the 24Q total is computed twice with the same result.
        TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
        TextBox5.Text = Val(TextBox12.Text)
        ' For the listed section codes TextBox6 is left as it was.
        Select Case cmbOtherSectionCode.Text.Trim()
            Case "194BP", "194RP", "194SP"
            Case "194BAP"
            Case Else
                TextBox6.Text = Val(TextBox5.Text)
        End Select
        TxtTDSPres.Text = TxtTDSPres.Text

        ' Only when a transaction is current, the challan amount is BalAmount plus TotTDSAmount,
        ' less the floor of the total rounded to one place. Example: 500 + 300 − floor(246.0 from
        ' 245.96) = 554.
        If Len(gCurrentTransaction) > 0 Then
            TxtChallanAmount.Text = Val(BalAmount) + Val(TotTDSAmount)
            TxtChallanAmount.Text = Math.Round(Val(TxtChallanAmount.Text) - Val(Math.Floor(Math.Round(Convert.ToDecimal(TextBox12.Text), 1))), roundingPoints)
        End If
    End Sub
End Class
