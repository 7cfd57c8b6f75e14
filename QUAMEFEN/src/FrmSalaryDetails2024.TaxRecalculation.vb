' Recomputes a salary tax computation on the form from the values currently in its text boxes. It
' writes each derived total back into the form: taxable salary, gross total, net income, rebate,
' tax payable and balance. The rules applied depend on the global financial year and on
' SalaryObject's regime and PanFur flags. The method then copies the results into SalaryObject and
' hands off to UpdateTDSDetails. The form's text boxes act as both input and shared state, so
' later steps read values that earlier steps just wrote.
Imports DataAccessLayer

Partial Public Class FrmSalaryDetails2024
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Rebuilds every computed field in a fixed order, because each stage reads the text boxes
    ''' filled by the stage before it: standard deduction, taxable salary, gross total, net amount,
    ''' rebate, tax payable, balance, then SalaryObject. Nothing reads a cached value, so calling it
    ''' again with the same inputs gives the same figures.
    ''' </summary>
    Private Sub TaxCalReset()
        ' Scratch string reused for several formatted totals; its last value (the tax payable) is
        ' what CalTax20PANNOTAVBL receives.
        Dim dTotCB As String

        'When FrmSalaryDetails will load or any event will raised those event will be skip
        If fetchingdata Or pauseUpdate Then
            Exit Sub
        End If

        ' Uses the regime flag already stored in SalaryObject; the combo box value is only copied
        ' into it at the end of this method, so a regime change takes effect from the next
        ' recalculation.
        If SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then
            If Val(txtHPIncome.Text) < 0 Then
                ShowMessage("Negative value is not allowed for House Propety in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                txtHPIncome.Text = "0"
            End If
        End If

        ' TxtFld7 is the house-property income plus other-source income, after any negative
        ' house-property value has been reset above.
        TxtFld7.Text = Val(txtHPIncome.Text) + Val(txtOtherSource1922B.Text)

        ' Base amount the standard deduction may not exceed: the three gross lines minus TxtFld2,
        ' plus salary from txtTaxSal.
        Dim dIC As Double = Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text) + Val(txtTaxSal.Text)

        ' Cases are tested top to bottom and the first match wins, so 2025 takes the ">= 2024"
        ' branch. 2018 matches only its own case, and 2017 or earlier falls to Case Else with a
        ' zero deduction.
        Select Case gCurrentFinyear
            Case Is >= 2024
                If SalaryObject.regime115BAC Then
                    ' With the box checked the deduction is min(dIC, 75000): dIC 60000 gives 60000
                    ' and dIC 90000 gives 75000. Unchecked, the typed value is kept but capped.
                    If chkStandarddeduction.Checked Then
                        If dIC > 75000 Then
                            TxtFld337A.Text = 75000
                        Else
                            TxtFld337A.Text = Convert.ToString(NonNegativeValue(dIC))
                        End If
                    Else
                        TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 75000, 75000, TxtFld337A.Text)
                    End If

                Else
                    If chkStandarddeduction.Checked Then
                        If dIC > 50000 Then
                            TxtFld337A.Text = 50000
                        Else
                            TxtFld337A.Text = Convert.ToString(NonNegativeValue(dIC))
                        End If
                    Else
                        TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
                    End If
                End If
            Case Is >= 2023
                If chkStandarddeduction.Checked Then
                    If dIC > 50000 Then
                        TxtFld337A.Text = 50000
                    Else
                        TxtFld337A.Text = Convert.ToString(NonNegativeValue(dIC))
                    End If
                Else
                    TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
                End If
            Case Is >= 2019
                ' Covers 2020 to 2022 under the new regime: the deduction and both TxtFld4b and
                ' TxtFld4c are forced to zero before the taxable figure is computed.
                If SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then
                    TxtFld337A.Text = "0"
                    TxtFld4b.Text = "0"
                    TxtFld4c.Text = "0"
                Else
                    If chkStandarddeduction.Checked Then
                        If dIC > 50000 Then
                            TxtFld337A.Text = 50000
                        Else
                            TxtFld337A.Text = Convert.ToString(NonNegativeValue(dIC))
                        End If
                    Else
                        TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
                    End If
                End If

            Case 2018
                If chkStandarddeduction.Checked Then
                    If dIC > 40000 Then
                        TxtFld337A.Text = 40000
                    Else
                        TxtFld337A.Text = Convert.ToString(NonNegativeValue(dIC))
                    End If
                Else
                    TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 40000, 40000, TxtFld337A.Text)
                End If
            Case Else
                TxtFld337A.Text = "0"
        End Select

        ' TxtFld4b is capped at 5000 here, whatever the year. Focus and selection move to it so
        ' the user sees the changed entry.
        If Val(TxtFld4b.Text) > 5000 Then
            TxtFld4b.Text = 5000
            TxtFld4b.Focus()
            TxtFld4b.SelectAll()
        End If
        ' Taxable salary is gross lines plus other-employer salary, minus TxtFld2, TxtFld4b,
        ' TxtFld4c and the standard deduction, floored at zero and stored with two decimals.
        Dim dTaxableIncome = Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) + Val(txtTaxSal.Text) - _
                   (Val(TxtFld2.Text) + Val(TxtFld4b.Text) + Val(TxtFld4c.Text) + Val(TxtFld337A.Text))
        If dTaxableIncome < 0 Then dTaxableIncome = 0
        dTotCB = Format(CDbl(dTaxableIncome), "0.00")
        TxtFld6.Text = dTotCB
        If Val(TxtFld6.Text) < 0 Then TxtFld6.Text = "0"
        ' TxtFld8 is the gross total: taxable salary plus the income held in TxtFld7.
        dTotCB = Format(CDbl(Val(TxtFld7.Text) + Val(TxtFld6.Text)), "0.00")
        TxtFld8.Text = dTotCB
        ' TxtFld10 sums the two amounts in TxtFld9I and TxtFld9II; they are subtracted from
        ' TxtFld8 next.
        dTotCB = Format(CDbl(Val(TxtFld9I.Text) + Val(TxtFld9II.Text)), "0.00")
        TxtFld10.Text = dTotCB

        'Net Amount payable
        Dim dNetAmt As Double
        ' Net amount is floored at zero so later rebate comparisons never see a negative income.
        dNetAmt = Val(TxtFld8.Text) - Val(TxtFld10.Text)
        If dNetAmt < 0 Then dNetAmt = 0
        dTotCB = Format(dNetAmt, "0.00")
        If roundoffsalflag = True Then
            ' Rounds to a multiple of ten, with a remainder of up to 5 going down and anything
            ' above going up. 12343 and 12345 become 12340, while 12347 becomes 12350. Exact
            ' multiples are left alone.
            dTotCB = IIf(Val(dTotCB) Mod 10 = 0, dTotCB, IIf(Val(dTotCB) Mod 10 > 0 And Val(dTotCB) Mod 10 <= 5, Val(dTotCB) - Val(dTotCB) Mod 10, (Val(dTotCB) - Val(dTotCB) Mod 10) + 10))
        End If
        TxtFld11.Text = dTotCB

        Dim sPDSFlg As String
        ' Looks up the deductee's RecState for the current organisation and deductee in settings.
        ' Single quotes in either ID are doubled so they stay inside the SQL string literals.
        sPDSFlg = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")

        ' TxtFld12 is read as it stands; this method does not compute it. The rebate is only given
        ' when PanFur is False and RecState is 1 or 0. Otherwise the rebate is zero and
        ' txtAftRebate simply copies TxtFld12. Years before 2013 match no case and leave both
        ' fields unchanged.
        Select Case gCurrentFinyear
            Case Is >= 2025
                If SalaryObject.PanFur = False Then
                    If Val(sPDSFlg) = Val("1") Or Val(sPDSFlg) = Val("0") Then
                        If SalaryObject.regime115BAC Then
                            ' Example above the limit: income 1210000 and TxtFld12 of 65000 give a
                            ' rebate of 65000 - 10000 = 55000, leaving 10000. At or below 1200000,
                            ' tax up to 60000 is fully rebated.
                            If Val(TxtFld11.Text) <= 1200000 Then
                                If Val(TxtFld12.Text) > 60000 Then
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 1200000)
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                If Val(TxtRebate.Text) < 0 Then TxtRebate.Text = "0"
                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else
                                If Val(TxtFld12.Text) > 60000 Then
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 1200000)
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 1200000)
                                End If
                                If Val(TxtRebate.Text) < 0 Then TxtRebate.Text = "0"
                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            End If
                        Else
                            If Val(TxtFld11.Text) <= 500000 Then
                                If Val(TxtFld12.Text) > 12500 Then
                                    TxtRebate.Text = 12500
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                If Val(TxtRebate.Text) < 0 Then TxtRebate.Text = "0"
                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        End If
                        ' Negative results are clamped to zero. For example, income 1190000 with
                        ' TxtFld12 of 61000 computes a rebate of 71000, so txtAftRebate would be
                        ' -10000 before this clamp.
                        If Val(TxtRebate.Text) < 0 Then TxtRebate.Text = "0"
                        If Val(txtAftRebate.Text) < 0 Then txtAftRebate.Text = "0"
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            Case Is >= 2024
                If SalaryObject.PanFur = False Then
                    If Val(sPDSFlg) = Val("1") Or Val(sPDSFlg) = Val("0") Then
                        If SalaryObject.regime115BAC Then
                            ' Up to 700000 the whole tax is rebated when it is 25000 or less.
                            ' Between 700000 and 722220 the rebate is tax minus the excess over
                            ' 700000: income 710000 with tax 27000 gives 17000, leaving 10000.
                            ' Above 722220 there is no rebate.
                            If Val(TxtFld11.Text) <= 700000 Then
                                If Val(TxtFld12.Text) > 25000 Then
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            ElseIf Val(TxtFld11.Text) <= 722220 Then
                                If Val(TxtFld12.Text) > 25000 Then
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                End If
                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        Else
                            If Val(TxtFld11.Text) <= 500000 Then
                                If Val(TxtFld12.Text) > 12500 Then
                                    TxtRebate.Text = 12500
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        End If
                        If Val(TxtRebate.Text) < 0 Then TxtRebate.Text = "0"
                        If Val(txtAftRebate.Text) < 0 Then txtAftRebate.Text = "0"
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            Case Is >= 2023
                If SalaryObject.PanFur = False Then
                    If Val(sPDSFlg) = Val("1") Or Val(sPDSFlg) = Val("0") Then
                        If SalaryObject.regime115BAC Then
                            ' Up to 727770 the rebate is the full tax when it is 25000 or less.
                            ' Otherwise it is the tax minus the income over 700000. There is no
                            ' clamp to zero in this year's branch.
                            If Val(TxtFld11.Text) <= 727770 Then
                                If Val(TxtFld12.Text) > 25000 Then
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)

                                Else

                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        Else
                            If Val(TxtFld11.Text) <= 500000 Then
                                If Val(TxtFld12.Text) > 12500 Then
                                    TxtRebate.Text = 12500
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If

                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        End If

                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If

                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            Case Is >= 2019
                If SalaryObject.PanFur = False Then

                    If Val(sPDSFlg) = Val("1") Or Val(sPDSFlg) = Val("0") Then
                        ' From 2019 to 2022 the rule is the same for both regimes: income up to
                        ' 500000 gets a rebate of min(tax, 12500).
                        If (Val(TxtFld11.Text) <= 500000) Then
                            If Val(TxtFld12.Text) > 12500 Then
                                TxtRebate.Text = 12500
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If
                            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If

                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text

                End If

            Case 2017, 2018

                If SalaryObject.PanFur = False Then

                    If Val(sPDSFlg) = Val("1") Or Val(sPDSFlg) = Val("0") Then

                        ' For 2017 and 2018 the limit is 350000 and the rebate is min(tax, 2500).
                        If (Val(TxtFld11.Text) <= 350000) Then
                            If Val(TxtFld12.Text) > 2500 Then
                                TxtRebate.Text = 2500
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If
                            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If


                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text

                End If
            Case 2016

                If SalaryObject.PanFur = False Then

                    If Val(sPDSFlg) = Val("1") Or Val(sPDSFlg) = Val("0") Then
                        ' For 2016 the limit is 500000 and the rebate is min(tax, 5000).
                        If (Val(TxtFld11.Text) <= 500000) Then
                            If Val(TxtFld12.Text) > 5000 Then
                                TxtRebate.Text = 5000
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If
                            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            Case 2013, 2014, 2015
                If SalaryObject.PanFur = False Then
                    If Val(sPDSFlg) = Val("1") Or Val(sPDSFlg) = Val("0") Then
                        ' For 2013 to 2015 the limit is 500000 and the rebate is min(tax, 2000).
                        If (Val(TxtFld11.Text) <= 500000) Then
                            If Val(TxtFld12.Text) > 2000 Then
                                TxtRebate.Text = 2000
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If

                            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
        End Select

        ' The displayed fields are rounded with Math.Round's default to-even mode, but the payable
        ' sum uses AwayFromZero, so a value of x.5 can show one way and total another. TxtEcess
        ' and TxtSHEC are rounded only inside the sum, and TxtFld13III is subtracted unrounded.
        If roundoffsalflag = True Then
            TxtFld12.Text = Math.Round(Val(TxtFld12.Text), 0)
            TxtRebate.Text = Math.Round(Val(TxtRebate.Text), 0)
            txtAftRebate.Text = Math.Round(Val(txtAftRebate.Text), 0)
            TxtSurcharge.Text = Math.Round(Val(TxtSurcharge.Text), 0)
            dTotCB = Math.Round(Val(txtAftRebate.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSurcharge.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSHEC.Text), 0, MidpointRounding.AwayFromZero) - Val(TxtFld13III.Text)
        Else
            dTotCB = Format(Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text), "0.00")
        End If
        ' TxtFld15 is the tax payable: the tax after rebate, plus surcharge and the two cess
        ' fields, minus TxtFld13III.
        TxtFld15.Text = dTotCB


        ' This salary total excludes txtTaxSal and goes through NonNegativeValue, unlike dIC
        ' above, which already includes txtTaxSal.
        txt337Total.Text = Format(CDbl(Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text)), "0.00")
        txt337Total.Text = Convert.ToString(Val(NonNegativeValue(txt337Total.Text)))


        txtTotalSal.Text = Format(CDbl(Val(txt337Total.Text) + Val(txtTaxSal.Text)), "0.00")
        ' txtWholeTax adds the tax deducted by the other employer (txtTaxDed) to TxtFld16 and
        ' TxtFld388A.
        txtWholeTax.Text = Format(CDbl(Val(txtTaxDed.Text) + Val(TxtFld16.Text) + Val(TxtFld388A.Text)), "0.00")

        ' The balance is the tax payable minus all tax counted in txtWholeTax. It is not floored,
        ' so a negative value is kept.
        TxtFld17.Text = Format(CDbl(Val(TxtFld15.Text) - Val(txtWholeTax.Text)), "0.00")
        ' Receives the same string that was just written to TxtFld15.
        CalTax20PANNOTAVBL(dTotCB)

        ' SalaryObject is filled only after every field is recomputed, so it always reflects one
        ' complete pass.
        SalaryObject.fld1a = Val(TxtFld1a.Text)
        SalaryObject.fld1b = Val(TxtFld1b.Text)
        SalaryObject.fld1c = Val(TxtFld1c.Text)
        SalaryObject.fld2 = Val(TxtFld2.Text)
        SalaryObject.fld4b = Val(TxtFld4b.Text)
        SalaryObject.fld4c = Val(TxtFld4c.Text)
        SalaryObject.fld6 = Val(TxtFld6.Text)
        SalaryObject.fld337A = Val(NonNegativeValue(TxtFld337A.Text))
        SalaryObject.fld7 = Val(TxtFld7.Text)
        SalaryObject.fld8 = Val(TxtFld8.Text)
        SalaryObject.fld10 = Val(TxtFld10.Text)
        SalaryObject.fld11 = Val(TxtFld11.Text)
        ' fld12 stores the tax after rebate, not the raw TxtFld12 figure; the rebate itself is
        ' stored separately in Rebate87A.
        SalaryObject.fld12 = Val(txtAftRebate.Text)
        SalaryObject.surcharge = Val(TxtSurcharge.Text)
        SalaryObject.Ecess = Val(TxtEcess.Text)
        SalaryObject.SHEC = Val(TxtSHEC.Text)
        SalaryObject.fld13III = Val(TxtFld13III.Text)
        SalaryObject.fld15 = Val(TxtFld15.Text)
        SalaryObject.fld16 = Val(TxtFld16.Text)
        SalaryObject.fld17 = Val(TxtFld17.Text)
        SalaryObject.Rebate87A = Val(TxtRebate.Text)
        SalaryObject.PrvEmpAmt = Val(txtTaxSal.Text)
        SalaryObject.TotTaxDed = Val(txtWholeTax.Text)
        SalaryObject.PrvTaxDed = Val(txtTaxDed.Text)
        SalaryObject.Fld388A = Val(TxtFld388A.Text)
        ' Selecting the second combo entry means False; any other selection, including none, sets
        ' True. The rebate logic above has already used the previous value.
        SalaryObject.PanFur = IIf(CmbYesNo.SelectedIndex = 1, False, True)
        If gCurrentFinyear > 2019 Then
            ' The regime flag is only refreshed after 2019, so earlier years keep whatever
            ' SalaryObject already holds.
            SalaryObject.regime115BAC = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, False, True)
        End If
        SalaryObject.IsStandardDeduction = chkStandarddeduction.Checked
        SalaryObject.HPIncome = Val(txtHPIncome.Text)
        SalaryObject.OtherSource1922B = Val(txtOtherSource1922B.Text)
        ' Runs last, once SalaryObject holds every recomputed value from this pass.
        UpdateTDSDetails()

    End Sub

End Class
