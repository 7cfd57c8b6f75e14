' Recalculates the salary tax worksheet on the form from its text boxes, then copies the results
' into SalaryObject and calls UpdateTDSDetails. TaxCalReset works in a fixed order: it builds
' other income (TxtFld7), caps the deduction in TxtFld337A by year and regime, and derives taxable
' salary (TxtFld6), gross total (TxtFld8) and total income (TxtFld11). It then sets the rebate and
' tax after rebate, and finally the payable and balance totals. Every amount is read through Val,
' so non-numeric text counts as 0. Results are written back as text, and later steps read those
' boxes again, so the steps must stay in this order.
Imports DataAccessLayer.ClsDLDataManager
Imports QUAMEFEN.Types

Partial Public Class FrmSalaryDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub TaxCalReset()

        ' Either flag makes the whole method do nothing, so neither the form nor SalaryObject
        ' changes while data is being fetched or updates are paused.
        If fetchingdata = True Then Exit Sub
        If (pauseUpdate = True) Then Exit Sub

        ' In the new regime from year 2020 on, a negative house-property amount is reset to 0
        ' after a message, so it cannot pull TxtFld7 and TxtFld8 down.
        If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
            If Val(txtHPIncome.Text) < 0 Then
                ShowMessage("Negative value is not allowed for House Propety in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                txtHPIncome.Text = "0"
            End If
        End If
        ' Other income is house property plus other sources, e.g. -20000 and 5000 give -15000 in
        ' the old regime, which lowers TxtFld8 further down.
        TxtFld7.Text = Val(Me.txtHPIncome.Text) + Val(Me.txtOtherSource1922B.Text)
        Dim strTaxRes As String
        Dim dblSalary As Double
        ' This figure only serves as the upper bound for the deduction in the Select Case below.
        ' It is salary components minus TxtFld2 plus txtTaxSal, which is later stored as
        ' PrvEmpAmt.
        dblSalary = Val(Me.TxtFld1a.Text) + Val(Me.TxtFld1b.Text) + Val(Me.TxtFld1c.Text) - Val(Me.TxtFld2.Text) + Val(Me.txtTaxSal.Text)
        Dim dblFld5 As Double
        Dim dblFld11 As Double
        Dim strPrevPrvty As String
        ' Cases are tested top-down and the first match wins: 2024 onward takes the first branch,
        ' 2023 the second, 2019 to 2022 the third, 2018 the fourth, and earlier years get a
        ' deduction of 0.
        Select Case gCurrentFinyear
            Case Is >= 2024
                If SalaryObject.regime115BAC = True Then
                    ' When checked, the deduction is the salary up to 75000, and a negative salary
                    ' is floored to 0 by NonNegativeValue, e.g. 60000 gives 60000 and 900000 gives
                    ' 75000. When unchecked, the typed value is kept but clipped to 75000.
                    If ChkStandarddeduction.Checked = True Then
                        If dblSalary > 75000 Then
                            TxtFld337A.Text = "75000"
                        Else
                            TxtFld337A.Text = Convert.ToString(NonNegativeValue(dblSalary))
                        End If
                    Else
                        TxtFld337A.Text = IIf(Val(Me.TxtFld337A.Text) > 75000, 75000, Me.TxtFld337A.Text)
                    End If
                Else
                    ' Old regime from 2024 uses the same rule with a 50000 limit.
                    If ChkStandarddeduction.Checked = True Then
                        If dblSalary > 50000 Then
                            TxtFld337A.Text = "50000"
                        Else
                            TxtFld337A.Text = Convert.ToString(NonNegativeValue(dblSalary))
                        End If
                    Else
                        TxtFld337A.Text = IIf(Val(Me.TxtFld337A.Text) > 50000, 50000, Me.TxtFld337A.Text)
                    End If

                End If
            Case Is >= 2023
                If ChkStandarddeduction.Checked = True Then
                    If dblSalary > 50000 Then
                        TxtFld337A.Text = "50000"
                    Else
                        TxtFld337A.Text = Convert.ToString(NonNegativeValue(dblSalary))
                    End If
                Else
                    TxtFld337A.Text = IIf(Val(Me.TxtFld337A.Text) > 50000, 50000, Me.TxtFld337A.Text)
                End If
            Case Is >= 2019
                ' Only 2020 to 2022 reach the new-regime part of this branch. There the deduction
                ' and both TxtFld4 boxes are forced to 0, so they drop out of taxable salary
                ' below.
                If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
                    TxtFld337A.Text = "0"
                    TxtFld4b.Text = "0"
                    TxtFld4c.Text = "0"
                Else

                    If ChkStandarddeduction.Checked = True Then
                        If dblSalary > 50000 Then
                            TxtFld337A.Text = "50000"
                        Else
                            TxtFld337A.Text = Convert.ToString(NonNegativeValue(dblSalary))
                        End If
                    Else
                        TxtFld337A.Text = IIf(Val(Me.TxtFld337A.Text) > 50000, 50000, Me.TxtFld337A.Text)
                    End If

                End If
            Case 2018
                ' Year 2018 follows the same checked and unchecked rule with a 40000 limit.
                If ChkStandarddeduction.Checked = True Then
                    If dblSalary > 40000 Then
                        TxtFld337A.Text = "40000"
                    Else
                        TxtFld337A.Text = Convert.ToString(NonNegativeValue(dblSalary))
                    End If
                Else
                    TxtFld337A.Text = IIf(Val(Me.TxtFld337A.Text) > 40000, 40000, Me.TxtFld337A.Text)
                End If

            Case Else
                TxtFld337A.Text = "0"
        End Select
        ' Taxable salary is gross salary plus previous-employer amount minus all deductions,
        ' floored at 0. Example: 600000 in TxtFld1a, 7000 in TxtFld4b and 50000 in TxtFld337A give
        ' 600000 - (5000 + 50000) = 545000.
        dblFld5 = Val(Me.TxtFld1a.Text) + Val(Me.TxtFld1b.Text) + Val(Me.TxtFld1c.Text) + Val(Me.txtTaxSal.Text) - (Val(Me.TxtFld2.Text) + System.Math.Min(Val(Me.TxtFld4b.Text), 5000) + Val(Me.TxtFld4c.Text) + Val(Me.TxtFld337A.Text))
        If dblFld5 < 0 Then
            dblFld5 = 0
        End If
        ' TxtFld4b counts at most 5000 in dblFld5 above; the field itself is capped here.
        If Val(Me.TxtFld4b.Text) > 5000 Then
            Me.TxtFld4b.Text = 5000
            ' Focus and selection move to the clipped box so the user sees that the value changed.
            Me.TxtFld4b.Focus()
            Me.TxtFld4b.SelectAll()
        End If
        strTaxRes = Format(dblFld5, "0.00")
        Me.TxtFld6.Text = strTaxRes
        If Val(Me.TxtFld6.Text) < 0 Then
            Me.TxtFld6.Text = "0"
        End If
        ' Gross total is other income plus taxable salary, e.g. 10000 + 545000 = 555000.
        strTaxRes = Format(Val(Me.TxtFld7.Text) + Val(Me.TxtFld6.Text), "0.00")
        Me.TxtFld8.Text = strTaxRes
        ' TxtFld10 adds the two deduction boxes 9I and 9II.
        strTaxRes = Format(Val(Me.TxtFld9I.Text) + Val(Me.TxtFld9II.Text), "0.00")
        Me.TxtFld10.Text = strTaxRes
        ' Total income is the gross total minus those deductions, floored at 0, e.g. 555000 -
        ' 150000 = 405000.
        dblFld11 = Val(Me.TxtFld8.Text) - Val(Me.TxtFld10.Text)
        If dblFld11 < 0 Then
            dblFld11 = 0
        End If
        strTaxRes = Format(dblFld11, "0.00")

        If roundoffsalflag = True Then
            ' Rounds to a multiple of 10: a remainder above 0 and below 5 rounds down, 5 or
            ' above rounds up. Example: 523454.50 becomes 523450, and 523455 becomes 523460.
            strTaxRes = IIf(Val(strTaxRes) Mod 10 = 0, strTaxRes, IIf((Val(strTaxRes) Mod 10 > 0) And (Val(strTaxRes) Mod 10 < 5), Val(strTaxRes) - (Val(strTaxRes) Mod 10), Val(strTaxRes) - (Val(strTaxRes) Mod 10) + 10))
        End If

        ' TxtFld11 must be set before the rebate tests, which read it back from the box.
        Me.TxtFld11.Text = strTaxRes
        Dim i As String
        ' RecState of the current organisation's deductee is read from DeducteeMaster, with single
        ' quotes doubled in both IDs. Only a Val of 0 or 1 allows a rebate below.
        i = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "' AND DeducteeID = '" & Replace(CStr(My.Settings.G_DeducteeID), "'", "''") & "'")
        ' Every rebate branch requires PanFur to be False and RecState to be 0 or 1; otherwise
        ' TxtRebate is 0 and txtAftRebate copies TxtFld12. TxtFld12 is read here, not computed.
        ' Years before 2013 match no case and leave both boxes unchanged.
        Select Case gCurrentFinyear
            Case Is >= 2024
                If SalaryObject.PanFur = False Then
                    If Val(i) = Val("1") Or Val(i) = Val("0") Then
                        If SalaryObject.regime115BAC = True Then
                            ' The 2024 new regime has three bands on total income: up to 700000,
                            ' up to 722220, and above that with no rebate. In the middle band the
                            ' tax left after rebate equals the income above 700000. Example:
                            ' TxtFld11 710000 and TxtFld12 30000 give a rebate of 20000 and 10000
                            ' after rebate.
                            If Val(Me.TxtFld11.Text) <= 700000 Then
                                If Val(Me.TxtFld12.Text) > 25000 Then
                                    Me.TxtRebate.Text = Val(Me.TxtFld12.Text) - (Val(Me.TxtFld11.Text) - 700000)
                                Else
                                    Me.TxtRebate.Text = Val(Me.TxtFld12.Text)
                                End If
                                Me.txtAftRebate.Text = Convert.ToString(Val(Me.TxtFld12.Text) - Val(Me.TxtRebate.Text))
                            ElseIf Val(Me.TxtFld11.Text) <= 722220 Then
                                If Val(Me.TxtFld12.Text) > 25000 Then
                                    Me.TxtRebate.Text = Val(Me.TxtFld12.Text) - (Val(Me.TxtFld11.Text) - 700000)
                                Else
                                    Me.TxtRebate.Text = Val(Me.TxtFld12.Text) - (Val(Me.TxtFld11.Text) - 700000)
                                End If
                                Me.txtAftRebate.Text = Convert.ToString(Val(Me.TxtFld12.Text) - Val(Me.TxtRebate.Text))
                            Else
                                Me.TxtRebate.Text = "0"
                                Me.txtAftRebate.Text = Me.TxtFld12.Text
                            End If
                        Else
                            ' In the old regime the rebate is the tax up to 12500 while total
                            ' income is at most 500000, e.g. tax 15000 gives rebate 12500 and 2500
                            ' after rebate.
                            If Val(Me.TxtFld11.Text) <= 500000 Then
                                If Val(Me.TxtFld12.Text) > 12500 Then
                                    Me.TxtRebate.Text = "12500"
                                Else
                                    Me.TxtRebate.Text = Val(Me.TxtFld12.Text)
                                End If
                                Me.txtAftRebate.Text = Convert.ToString(Val(Me.TxtFld12.Text) - Val(Me.TxtRebate.Text))
                            Else

                                Me.TxtRebate.Text = "0"
                                Me.txtAftRebate.Text = Me.TxtFld12.Text
                            End If


                        End If

                    Else
                        Me.TxtRebate.Text = "0"
                        Me.txtAftRebate.Text = Me.TxtFld12.Text
                    End If
                Else
                    Me.TxtRebate.Text = "0"
                    Me.txtAftRebate.Text = Me.TxtFld12.Text
                End If
            Case Is >= 2023
                If SalaryObject.PanFur = False Then
                    If Val(i) = Val("1") Or Val(i) = Val("0") Then
                        If SalaryObject.regime115BAC = True Then
                            ' For 2023 the new regime has one band up to 727770. At or below 25000
                            ' tax the whole tax is rebated. Above it the rebate is tax minus the
                            ' income over 700000, e.g. TxtFld11 720000 and TxtFld12 27000 give
                            ' rebate 7000 and 20000 after rebate.
                            If Val(Me.TxtFld11.Text) <= 727770 Then
                                If Val(Me.TxtFld12.Text) > 25000 Then
                                    Me.TxtRebate.Text = Val(Me.TxtFld12.Text) - (Val(Me.TxtFld11.Text) - 700000)
                                Else
                                    Me.TxtRebate.Text = Val(Me.TxtFld12.Text)
                                End If
                                Me.txtAftRebate.Text = Convert.ToString(Val(Me.TxtFld12.Text) - Val(Me.TxtRebate.Text))
                            Else
                                Me.TxtRebate.Text = "0"
                                Me.txtAftRebate.Text = Me.TxtFld12.Text
                            End If
                        Else
                            If Val(Me.TxtFld11.Text) <= 500000 Then
                                If Val(Me.TxtFld12.Text) > 12500 Then
                                    Me.TxtRebate.Text = "12500"
                                Else
                                    Me.TxtRebate.Text = Val(Me.TxtFld12.Text)
                                End If
                                Me.txtAftRebate.Text = Convert.ToString(Val(Me.TxtFld12.Text) - Val(Me.TxtRebate.Text))
                            Else
                                Me.TxtRebate.Text = "0"
                                Me.txtAftRebate.Text = Me.TxtFld12.Text
                            End If


                        End If

                    Else
                        Me.TxtRebate.Text = "0"
                        Me.txtAftRebate.Text = Me.TxtFld12.Text
                    End If
                Else
                    Me.TxtRebate.Text = "0"
                    Me.txtAftRebate.Text = Me.TxtFld12.Text
                End If
            Case Is >= 2019
                If SalaryObject.PanFur = False Then
                    If Val(i) = Val("1") Or Val(i) = Val("0") Then
                        ' From 2019 to 2022 both regimes use the 12500 limit up to 500000 of total
                        ' income.
                        If Val(Me.TxtFld11.Text) <= 500000 Then
                            If Val(Me.TxtFld12.Text) > 12500 Then
                                Me.TxtRebate.Text = "12500"
                            Else
                                Me.TxtRebate.Text = Val(Me.TxtFld12.Text)
                            End If
                            Me.txtAftRebate.Text = Convert.ToString(Val(Me.TxtFld12.Text) - Val(Me.TxtRebate.Text))
                        Else
                            Me.TxtRebate.Text = "0"
                            Me.txtAftRebate.Text = Me.TxtFld12.Text
                        End If
                    Else
                        Me.TxtRebate.Text = "0"
                        Me.txtAftRebate.Text = Me.TxtFld12.Text
                    End If
                Else
                    Me.TxtRebate.Text = "0"
                    Me.txtAftRebate.Text = Me.TxtFld12.Text
                End If
            Case 2017, 2018
                If SalaryObject.PanFur = False Then
                    If Val(i) = Val("1") Or Val(i) = Val("0") Then
                        ' For 2017 and 2018 the limit is 2500 of tax and the income bound falls to
                        ' 350000.
                        If Val(Me.TxtFld11.Text) <= 350000 Then
                            If Val(Me.TxtFld12.Text) > 2500 Then
                                Me.TxtRebate.Text = "2500"
                            Else
                                Me.TxtRebate.Text = Val(Me.TxtFld12.Text)
                            End If
                            Me.txtAftRebate.Text = Convert.ToString(Val(Me.TxtFld12.Text) - Val(Me.TxtRebate.Text))
                        Else
                            Me.TxtRebate.Text = "0"
                            Me.txtAftRebate.Text = Me.TxtFld12.Text
                        End If
                    Else
                        Me.TxtRebate.Text = "0"
                        Me.txtAftRebate.Text = Me.TxtFld12.Text
                    End If
                Else
                    Me.TxtRebate.Text = "0"
                    Me.txtAftRebate.Text = Me.TxtFld12.Text
                End If
            Case 2016
                If SalaryObject.PanFur = False Then
                    If Val(i) = Val("1") Or Val(i) = Val("0") Then
                        ' For 2016 the limit is 5000 of tax up to 500000 of income.
                        If Val(Me.TxtFld11.Text) <= 500000 Then
                            If Val(Me.TxtFld12.Text) > 5000 Then
                                Me.TxtRebate.Text = "5000"
                            Else
                                Me.TxtRebate.Text = Val(Me.TxtFld12.Text)
                            End If
                            Me.txtAftRebate.Text = Convert.ToString(Val(Me.TxtFld12.Text) - Val(Me.TxtRebate.Text))
                        Else
                            Me.TxtRebate.Text = "0"
                            Me.txtAftRebate.Text = Me.TxtFld12.Text
                        End If
                    Else
                        Me.TxtRebate.Text = "0"
                        Me.txtAftRebate.Text = Me.TxtFld12.Text
                    End If
                Else
                    Me.TxtRebate.Text = "0"
                    Me.txtAftRebate.Text = Me.TxtFld12.Text
                End If
            Case 2013, 2014, 2015
                If SalaryObject.PanFur = False Then
                    If Val(i) = Val("1") Or Val(i) = Val("0") Then
                        ' For 2013 to 2015 the limit is 2000 of tax up to 500000 of income.
                        If Val(Me.TxtFld11.Text) <= 500000 Then
                            If Val(Me.TxtFld12.Text) > 2000 Then
                                Me.TxtRebate.Text = "2000"
                            Else
                                Me.TxtRebate.Text = Val(Me.TxtFld12.Text)
                            End If
                            Me.txtAftRebate.Text = Convert.ToString(Val(Me.TxtFld12.Text) - Val(Me.TxtRebate.Text))
                        Else
                            Me.TxtRebate.Text = "0"
                            Me.txtAftRebate.Text = Me.TxtFld12.Text
                        End If
                    Else
                        Me.TxtRebate.Text = "0"
                        Me.txtAftRebate.Text = Me.TxtFld12.Text
                    End If
                Else
                    Me.TxtRebate.Text = "0"
                    Me.txtAftRebate.Text = Me.TxtFld12.Text
                End If
        End Select
        ' Val reads an empty box as 0. Math.Round without a mode rounds halves to even, but the
        ' total below rounds halves away from zero.
        If roundoffsalflag = True Then
            ' The displayed tax boxes are rounded to whole rupees before the total below reads
            ' txtAftRebate and TxtSurcharge again.
            Me.TxtFld12.Text = Math.Round(Val(Me.TxtFld12.Text), 0)
            Me.TxtRebate.Text = Math.Round(Val(Me.TxtRebate.Text), 0)
            Me.txtAftRebate.Text = Math.Round(Val(Me.txtAftRebate.Text), 0)
            Me.TxtSurcharge.Text = Math.Round(Val(Me.TxtSurcharge.Text), 0)

            ' Tax payable is tax after rebate plus surcharge, Ecess and SHEC, minus TxtFld13III.
            ' Example: 2500 + 0 + 100 + 0 - 0 = 2600. This path gives a whole number, while the
            ' other path keeps two decimals.
            strPrevPrvty = Math.Round(Val(Me.txtAftRebate.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(Me.TxtSurcharge.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(Me.TxtEcess.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(Me.TxtSHEC.Text), 0, MidpointRounding.AwayFromZero) - Val(Me.TxtFld13III.Text)
        Else
            strPrevPrvty = Format(Val(Me.txtAftRebate.Text) + Val(Me.TxtSurcharge.Text) + Val(Me.TxtEcess.Text) + Val(Me.TxtSHEC.Text) - Val(Me.TxtFld13III.Text), "0.00")
        End If

        Me.TxtFld15.Text = strPrevPrvty
        ' Salary total excludes txtTaxSal and is floored at 0; txtTotalSal then adds txtTaxSal
        ' back.
        Me.txt337Total.Text = Format(Val(Me.TxtFld1a.Text) + Val(Me.TxtFld1b.Text) + Val(Me.TxtFld1c.Text) - Val(Me.TxtFld2.Text), "0.00")
        Me.txt337Total.Text = Convert.ToString(Val(NonNegativeValue(Me.txt337Total.Text)))
        Me.txtTotalSal.Text = Format(Val(Me.txt337Total.Text) + Val(Me.txtTaxSal.Text), "0.00")
        ' Total tax deducted is txtTaxDed plus TxtFld16. The balance in TxtFld17 can go negative
        ' when more was deducted than is payable, e.g. 2600 - 3000 = -400.
        Me.txtWholeTax.Text = Format(Val(Me.txtTaxDed.Text) + Val(Me.TxtFld16.Text), "0.00")
        Me.TxtFld17.Text = Format(Val(Me.TxtFld15.Text) - Val(Me.txtWholeTax.Text), "0.00")
        ' This call runs only after all boxes are updated and receives the same payable amount
        ' that was written to TxtFld15.
        CalTax20PANNOTAVBL(strPrevPrvty)

        ' Results are copied back into SalaryObject from the boxes. fld12 takes the tax after
        ' rebate from txtAftRebate, not TxtFld12, and fld337A is floored at 0.
        SalaryObject.fld1a = Val(Me.TxtFld1a.Text)
        SalaryObject.fld1b = Val(Me.TxtFld1b.Text)
        SalaryObject.fld1c = Val(Me.TxtFld1c.Text)
        SalaryObject.fld2 = Val(Me.TxtFld2.Text)
        SalaryObject.fld4b = Val(Me.TxtFld4b.Text)
        SalaryObject.fld4c = Val(Me.TxtFld4c.Text)
        SalaryObject.fld6 = Val(Me.TxtFld6.Text)
        SalaryObject.fld337A = Val(NonNegativeValue(Me.TxtFld337A.Text))
        SalaryObject.fld7 = Val(Me.TxtFld7.Text)
        SalaryObject.fld8 = Val(Me.TxtFld8.Text)
        SalaryObject.fld10 = Val(Me.TxtFld10.Text)
        SalaryObject.fld11 = Val(Me.TxtFld11.Text)
        SalaryObject.fld12 = Val(Me.txtAftRebate.Text)
        SalaryObject.surcharge = Val(Me.TxtSurcharge.Text)
        SalaryObject.Ecess = Val(Me.TxtEcess.Text)
        SalaryObject.SHEC = Val(Me.TxtSHEC.Text)
        SalaryObject.fld13III = Val(Me.TxtFld13III.Text)
        SalaryObject.fld15 = Val(Me.TxtFld15.Text)
        SalaryObject.fld16 = Val(Me.TxtFld16.Text)
        SalaryObject.fld17 = Val(Me.TxtFld17.Text)
        SalaryObject.Rebate87A = Val(Me.TxtRebate.Text)
        SalaryObject.PrvEmpAmt = Val(Me.txtTaxSal.Text)
        SalaryObject.TotTaxDed = Val(Me.txtWholeTax.Text)
        SalaryObject.PrvTaxDed = Val(Me.txtTaxDed.Text)
        ' CmbYesNo index 1 sets PanFur False and any other index sets True. The rebate above used
        ' the value from before this line, so a change in the combo affects the rebate only on the
        ' next run.
        SalaryObject.PanFur = IIf(Me.CmbYesNo.SelectedIndex = 1, False, True)
        If gCurrentFinyear > 2019 Then
            ' The regime flag is refreshed from its combo only after 2019. Like PanFur, the
            ' deduction and rebate logic above used the previous value in this run.
            SalaryObject.regime115BAC = IIf(Me.CmbIsNewResimeYesNo.SelectedIndex = 1, False, True)
        End If
        SalaryObject.IsStandardDeduction = Me.ChkStandarddeduction.Checked
        SalaryObject.HPIncome = Val(Me.txtHPIncome.Text)
        SalaryObject.OtherSource1922B = Val(Me.txtOtherSource1922B.Text)

        ' TDS details are updated last, once SalaryObject holds every field from this run.
        UpdateTDSDetails()
    End Sub

End Class
