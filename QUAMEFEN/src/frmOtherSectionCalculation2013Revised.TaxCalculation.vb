' Recomputes the tax heads on this form (TDS, surcharge, education cess and SHEC) from payment
' amounts and rates, then totals them and sets the challan amount. For 24Q it only adds up the
' four present amounts. For other forms, when AmountChangeFromPayment is set, each head is payment
' times rate over 100, is kept at zero or above, and is rounded by roundoffanxflag. Later steps
' may zero rates and amounts before the total feeds TextBox12, TextBox5, TextBox6 and
' TxtChallanAmount. Option Compare Text makes the string tests case-insensitive, so "194nc"
' matches "194NC".
Option Compare Text

Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls
Imports Telerik.WinControls.UI.Data
Imports System.Data.OleDb

Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    Sub Calculate()

        Dim ss As String = gCurrentFormCode
        Select Case ss
            Case "24Q"
                ' Val reads non-numeric text as 0, so blank boxes add nothing to the total.
                TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)

            Case Else
                ' When the flag is off, the present amounts typed on screen are kept as they are,
                ' but the rate total and all later totals are still refreshed.
                If AmountChangeFromPayment = True Then
                    Dim renderScreenFlag As Boolean = False

                    ' If no section is selected, SelectedItem is Nothing and reading its Text
                    ' throws. The exception is swallowed, renderScreenFlag stays False, and the
                    ' single TxtPaymentAmt path is used.
                    Try
                        If cmbOtherSectionCode.SelectedItem.Text = "194N" Or cmbOtherSectionCode.SelectedItem.Text = "194NC" Or cmbOtherSectionCode.SelectedItem.Text = "194NF" Or cmbOtherSectionCode.SelectedItem.Text = "194NFT" Then
                            renderScreenFlag = True
                        End If
                    Catch ex As Exception

                    End Try
                    ' For 194N-type sections, amount B is used only when A is zero and B is
                    ' positive. Otherwise A is used, even when both are zero. Amounts on this path
                    ' are rounded below as well.
                    If ((gCurrentFormCode = "26Q") Or (gCurrentFormCode = "27Q")) And gCurrentFinyear >= 2019 And renderScreenFlag = True Then
                        If (Val(TxtPaymentAmtA.Text) = 0) And (Val(TxtPaymentAmtB.Text) > 0) Then
                            ' For example, B = 50000 at a TDS rate of 2 gives 50000 * 2 / 100 =
                            ' 1000. A zero or negative product gives 0, so a negative rate or
                            ' amount never produces a negative head.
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
                        ' This path covers other forms, years before 2019, and sections outside
                        ' the 194N group.
                        TxtTDSPres.Text = IIf(Val(TxtPaymentAmt.Text) * Val(txtOtherRateTDSOth.Text) > 0, Val(TxtPaymentAmt.Text) * Val(txtOtherRateTDSOth.Text) / 100, 0)
                        TxtSurPres.Text = IIf(Val(TxtPaymentAmt.Text) * Val(txtOtherRateSurchargeOth.Text) > 0, Val(TxtPaymentAmt.Text) * Val(txtOtherRateSurchargeOth.Text) / 100, 0)
                        TxtECessPres.Text = IIf(Val(TxtPaymentAmt.Text) * Val(txtOtherRateECOth.Text) > 0, Val(TxtPaymentAmt.Text) * Val(txtOtherRateECOth.Text) / 100, 0)
                        TxtSHECPres.Text = IIf(Val(TxtPaymentAmt.Text) * Val(txtOtherRateSHECOth.Text) > 0, Val(TxtPaymentAmt.Text) * Val(txtOtherRateSHECOth.Text) / 100, 0)
                    End If
                    ' Math.Round with no mode rounds midpoints to even. For example, 1000.5
                    ' becomes 1000 and 1001.5 becomes 1002.
                    If roundoffanxflag = True Then
                        TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 0)
                        TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 0)
                        TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 0)
                        TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 0)
                    Else

                        TxtTDSPres.Text = Math.Round(Val(TxtTDSPres.Text), 2)
                        TxtSurPres.Text = Math.Round(Val(TxtSurPres.Text), 2)
                        TxtECessPres.Text = Math.Round(Val(TxtECessPres.Text), 2)
                        TxtSHECPres.Text = Math.Round(Val(TxtSHECPres.Text), 2)
                    End If

                End If

                ' The cess amounts above were already computed from the earlier rates. When they
                ' were recalculated, they are cleared here along with the rate fields.
                If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                    txtOtherRateECOth.Text = 0
                    txtOtherRateSHECOth.Text = 0
                    If AmountChangeFromPayment = True Then
                        TxtECessPres.Text = 0
                        TxtSHECPres.Text = 0
                    End If
                End If
                ' The total is kept to four places. For example, rates 1 and 0.1 give "1.1000". It
                ' is built after any 27EQ zeroing, so cleared cess rates drop out of it.
                txtOtherRateTotalOth.Text = Format(Val(txtOtherRateTDSOth.Text) + Val(txtOtherRateSurchargeOth.Text) + Val(txtOtherRateECOth.Text) + Val(txtOtherRateSHECOth.Text), "0.0000")

        End Select

        'added on 21st feb 2025 for return 26Q FY 2024-25
        If gCurrentFormCode = "26Q" And gCurrentFinyear >= 2025 And threshLimit.Checked = False Then
            ' This runs before the totals and challan amount are set, so those follow this
            ' reset. Only the rates and per-head amounts are cleared here.
            dTxRate = 0
            dSurRate = 0
            dECessRate = 0
            dShecRate = 0
            ' Both the Act and Oth rate boxes are cleared. txtOtherRateTotalOth was set before
            ' this block and is not rebuilt here.
            txtOtherRateTDSAct.Text = 0
            txtOtherRateTDSOth.Text = 0
            TxtTDSPres.Text = 0
            txtOtherRateECAct.Text = 0
            txtOtherRateSHECAct.Text = 0
            TxtTDSPres.Text = 0
            TxtSurPres.Text = 0
            TxtECessPres.Text = 0
            TxtSHECPres.Text = 0
        End If

        ' For example, heads of 1000, 0, 40 and 20 give 1060.
        TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
        TextBox5.Text = Val(TextBox12.Text)
        ' For these four codes, TextBox6 keeps whatever it held before.
        Select Case cmbOtherSectionCode.Text.Trim
            Case "194BP", "194BAP", "194RP", "194SP"
            Case Else
                TextBox6.Text = Val(TextBox5.Text)
        End Select
        TxtTDSPres.Text = TxtTDSPres.Text
        ' The challan amount is only recomputed while a transaction is current.
        If Len(gCurrentTransaction) > 0 Then
            TxtChallanAmount.Text = Val(BalAmount) + Val(TotTDSAmount)
            ' The total is rounded to one decimal, then floored. For example, with BalAmount 500,
            ' TotTDSAmount 1500 and a total of 1060.96, the total becomes 1061 and the challan
            ' amount 939. A total of 1060.94 becomes 1060, giving 940.
            TxtChallanAmount.Text = Math.Round(Val(TxtChallanAmount.Text) - Val(Math.Floor(Math.Round(System.Convert.ToDecimal(TextBox12.Text.ToString), 1))), 2)
        End If

    End Sub
End Class
