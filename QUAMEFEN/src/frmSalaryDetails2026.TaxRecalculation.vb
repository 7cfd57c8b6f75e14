' Recalculates the salary tax figures on the salary details form from its text boxes and copies
' the results into SalaryObject. TaxCalReset works in a fixed order. It applies a capped deduction
' to salary, builds net salary, gross income and taxable income, then picks a rebate by financial
' year, regime and the deductee's RecState. Finally it totals the tax and writes every figure back
' to SalaryObject before calling UpdateTDSDetails. Each step reads the text boxes filled by the
' step before it, so moving a block changes the results.
Imports DataAccessLayer
Imports System.Data.SqlClient
Imports Telerik.WinControls
Imports Telerik.WinControls.UI.Localization
Imports QUAMEFEN.modCommon

Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub TaxCalReset()
        ' Returns without touching any field while either fetchingdata or pauseUpdate is set, so
        ' nothing is recomputed or written to SalaryObject while those flags are on.
        If fetchingdata = True Or pauseUpdate = True Then Exit Sub
        If Me.SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then
            If Val(txtHPIncome.Text) < 0 Then
                ShowMessage("Negative value is not allowed for House Propety in new Tax Regime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                txtHPIncome.Text = "0"
            End If
        End If
        TxtFld7.Text = Val(txtHPIncome.Text) + Val(txtOtherSource1922B.Text)
        Dim TmpStr As String
        Dim Tmp As Double
        Dim Tmp2 As Double
        Dim Tmp3 As Double
        Dim Tmp1 As Double
        ' Tmp1 is salary before deductions, including the previous-employer amount in txtTaxSal.
        ' It is used only as the ceiling for TxtFld337A when ChkStandarddeduction is ticked.
        Tmp1 = Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text) + Val(txtTaxSal.Text)

        ' The Case Is clauses are tested top down, so each one only sees years below the one
        ' above. "Is >= 2019" therefore covers 2019 to 2022, and any year before 2018 falls to
        ' Case Else with no deduction.
        Select Case gCurrentFinyear
            Case Is >= 2024
                If Me.SalaryObject.regime115BAC Then
                    If Me.ChkStandarddeduction.Checked Then
                        ' The deduction is the smaller of Tmp1 and the cap, floored at zero. With
                        ' the 75000 cap, a Tmp1 of 60000 gives 60000, 90000 gives 75000, and -5000
                        ' gives 0.
                        If (Tmp1) > 75000 Then
                            TxtFld337A.Text = "75000"
                        Else
                            TxtFld337A.Text = Convert.ToString(NonNegativeValue(Tmp1))
                        End If
                    Else
                        ' When the box is unticked, the user's own entry is kept but is cut down
                        ' to the cap. For example, 80000 becomes 75000.
                        TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 75000, 75000, TxtFld337A.Text)
                    End If
                Else
                    If Me.ChkStandarddeduction.Checked Then
                        If (Tmp1) > 50000 Then
                            TxtFld337A.Text = "50000"
                        Else
                            TxtFld337A.Text = Convert.ToString(NonNegativeValue(Tmp1))
                        End If
                    Else
                        TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
                    End If
                End If
            Case Is >= 2023
                If Me.ChkStandarddeduction.Checked Then
                    If (Tmp1) > 50000 Then
                        TxtFld337A.Text = "50000"
                    Else
                        TxtFld337A.Text = Convert.ToString(NonNegativeValue(Tmp1))
                    End If
                Else
                    TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
                End If
            Case Is >= 2019
                If Me.SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then
                    Me.TxtFld337A.Text = "0"
                    Me.TxtFld4b.Text = "0"
                    Me.TxtFld4c.Text = "0"
                Else
                    If Me.ChkStandarddeduction.Checked Then
                        If (Tmp1) > 50000 Then
                            TxtFld337A.Text = "50000"
                        Else
                            TxtFld337A.Text = Convert.ToString(NonNegativeValue(Tmp1))
                        End If
                    Else
                        TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
                    End If
                End If
            Case 2018
                If Me.ChkStandarddeduction.Checked Then
                    If (Tmp1) > 40000 Then
                        TxtFld337A.Text = "40000"
                    Else
                        TxtFld337A.Text = Convert.ToString(NonNegativeValue(Tmp1))
                    End If
                Else
                    TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 40000, 40000, TxtFld337A.Text)
                End If
            Case Else
                TxtFld337A.Text = "0"
        End Select

        ' TxtFld4b is capped at 5000. Focus and selection move to the box so the user sees the
        ' corrected value.
        If Val(TxtFld4b.Text) > 5000 Then
            TxtFld4b.Text = 5000
            TxtFld4b.Focus()
            TxtFld4b.SelectAll()
        End If
        ' Net salary is gross salary plus txtTaxSal, minus TxtFld2, TxtFld4b, TxtFld4c and
        ' TxtFld337A, floored at zero. For example, 600000 + 0 - (0 + 0 + 2500 + 75000) gives
        ' 522500.00.
        Tmp = Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) + Val(txtTaxSal.Text) - (Val(TxtFld2.Text) + Val(TxtFld4b.Text) + Val(TxtFld4c.Text) + Val(TxtFld337A.Text))
        If Tmp < 0 Then Tmp = 0
        TmpStr = Format(Tmp, "0.00")
        TxtFld6.Text = TmpStr
        If Val(TxtFld6.Text) < 0 Then TxtFld6.Text = "0"

        TmpStr = Format(Val(TxtFld7.Text) + Val(TxtFld6.Text), "0.00")
        TxtFld8.Text = TmpStr
        TmpStr = Format(Val(TxtFld9I.Text) + Val(TxtFld9II.Text), "0.00")
        TxtFld10.Text = TmpStr


        ' Taxable income is floored at zero. For example, TxtFld8 of 700000 less TxtFld10 of
        ' 150000 gives 550000.00, which may then be rounded to a multiple of 10.
        Tmp2 = Val(TxtFld8.Text) - Val(TxtFld10.Text)
        If Tmp2 < 0 Then Tmp2 = 0
        TmpStr = Format(Tmp2, "0.00")
        ' This rounds to a multiple of 10. A remainder above 0 and below 5 rounds down, and
        ' 5 or above rounds up. Example: 123454 becomes 123450, 123455 becomes 123460 and
        ' 123454.50 becomes 123450.
        If roundoffsalflag _
            Then TmpStr = IIf(Val(TmpStr) Mod 10 = 0, TmpStr, IIf((Val(TmpStr) Mod 10) > 0 And (Val(TmpStr) Mod 10) < 5, Val(TmpStr) - (Val(TmpStr) Mod 10), Val(TmpStr) - (Val(TmpStr) Mod 10) + 10))
        TxtFld11.Text = TmpStr
        Dim vl As String
        ' Fetches RecState for the current organisation and deductee from My.Settings, doubling
        ' any single quotes in the IDs. Only a RecState of 0 or 1 lets a rebate be given below.
        vl = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "' AND DeducteeID = '" & Replace(CStr(My.Settings.G_DeducteeID), "'", "''") & "'")
        ' Rebate selection works on the tax already in TxtFld12. The year blocks follow the same
        ' top-down order as the deduction switch. When PanFur is True, or RecState is neither 0
        ' nor 1, the rebate is 0 and txtAftRebate is a copy of TxtFld12. A year before 2013
        ' matches no case, so TxtRebate and txtAftRebate keep their previous text.
        Select Case gCurrentFinyear
            Case Is >= 2025
                If Me.SalaryObject.PanFur = False Then
                    If Val(vl) = Val("1") Or Val(vl) = Val("0") Then
                        If Me.SalaryObject.regime115BAC Then
                            ' From 2025 under regime115BAC, tax of 60000 or less is rebated in
                            ' full when taxable income is at most 1200000, and txtAftRebate
                            ' becomes 0.
                            If Val(TxtFld11.Text) <= 1200000 Then
                                If Val(TxtFld12.Text) > 60000 Then
                                    Me.TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 1200000)
                                Else
                                    Me.TxtRebate.Text = Val(TxtFld12.Text)
                                End If

                                If Val(TxtRebate.Text) < 0 Then TxtRebate.Text = "0"

                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else
                                If Val(TxtFld12.Text) > 60000 Then
                                    Me.TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 1200000)
                                Else
                                    Me.TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 1200000)
                                End If

                                If Val(TxtRebate.Text) < 0 Then TxtRebate.Text = "0"

                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            End If
                        Else
                            ' In the other regime, income up to 500000 gets the tax rebated up to
                            ' 12500. For example, tax 13000 gives a rebate of 12500 and leaves
                            ' 500.
                            If Val(TxtFld11.Text) <= 500000 Then
                                If Val(TxtFld12.Text) > 12500 Then
                                    Me.TxtRebate.Text = "12500"
                                Else
                                    Me.TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                If Val(TxtRebate.Text) < 0 Then TxtRebate.Text = "0"

                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else
                                Me.TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        End If

                        ' A final floor keeps both rebate and after-rebate tax from showing a
                        ' negative value in the 2025 branch.
                        If Val(TxtRebate.Text) < 0 Then TxtRebate.Text = "0"
                        If Val(txtAftRebate.Text) < 0 Then txtAftRebate.Text = "0"
                    Else
                        Me.TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    Me.TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            Case Is >= 2024
                If Me.SalaryObject.PanFur = False Then
                    If Val(vl) = Val("1") Or Val(vl) = Val("0") Then
                        If Me.SalaryObject.regime115BAC Then
                            ' In 2024 under regime115BAC, income up to 700000 with tax of 25000 or
                            ' less is rebated in full.
                            If Val(TxtFld11.Text) <= 700000 Then
                                If Val(TxtFld12.Text) > 25000 Then
                                    Me.TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                Else
                                    Me.TxtRebate.Text = Val(TxtFld12.Text)
                                End If

                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            ElseIf Val(TxtFld11.Text) <= 722220 Then
                                If Val(TxtFld12.Text) > 25000 Then
                                    Me.TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                Else
                                    Me.TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                End If
                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else
                                Me.TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        Else
                            If Val(TxtFld11.Text) <= 500000 Then
                                If Val(TxtFld12.Text) > 12500 Then
                                    Me.TxtRebate.Text = "12500"
                                Else
                                    Me.TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else
                                Me.TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        End If
                    Else
                        Me.TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    Me.TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            Case Is >= 2023
                If Me.SalaryObject.PanFur = False Then
                    If Val(vl) = Val("1") Or Val(vl) = Val("0") Then
                        If Me.SalaryObject.regime115BAC Then
                            ' In 2023 under regime115BAC, one 727770 income limit covers both the
                            ' full rebate and the rebate reduced by the income above 700000.
                            If Val(TxtFld11.Text) <= 727770 Then
                                If Val(TxtFld12.Text) > 25000 Then
                                    Me.TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                Else
                                    Me.TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else
                                Me.TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        Else
                            If Val(TxtFld11.Text) <= 500000 Then
                                If Val(TxtFld12.Text) > 12500 Then
                                    Me.TxtRebate.Text = "12500"
                                Else
                                    Me.TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else
                                Me.TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        End If
                    Else
                        Me.TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    Me.TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            ' From 2019 to 2022 a single rule applies in both regimes. Income up to 500000 gets
            ' the tax rebated up to 12500.
            Case Is >= 2019
                If Me.SalaryObject.PanFur = False Then
                    If Val(vl) = Val("1") Or Val(vl) = Val("0") Then
                        If Val(TxtFld11.Text) <= 500000 Then
                            If Val(TxtFld12.Text) > 12500 Then
                                Me.TxtRebate.Text = "12500"
                            Else
                                Me.TxtRebate.Text = Val(TxtFld12.Text)
                            End If
                            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                        Else
                            Me.TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    Else
                        Me.TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    Me.TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            ' For 2017 and 2018, the income limit is 350000 and the rebate is at most 2500.
            Case 2017, 2018
                If Me.SalaryObject.PanFur = False Then
                    If Val(vl) = Val("1") Or Val(vl) = Val("0") Then
                        If Val(TxtFld11.Text) <= 350000 Then
                            If Val(TxtFld12.Text) > 2500 Then
                                Me.TxtRebate.Text = "2500"
                            Else
                                Me.TxtRebate.Text = Val(TxtFld12.Text)
                            End If
                            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                        Else
                            Me.TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    Else
                        Me.TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    Me.TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            ' For 2016, the income limit is 500000 and the rebate is at most 5000.
            Case 2016
                If Me.SalaryObject.PanFur = False Then
                    If Val(vl) = Val("1") Or Val(vl) = Val("0") Then
                        If Val(TxtFld11.Text) <= 500000 Then
                            If Val(TxtFld12.Text) > 5000 Then
                                Me.TxtRebate.Text = "5000"
                            Else
                                Me.TxtRebate.Text = Val(TxtFld12.Text)
                            End If
                            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                        Else
                            Me.TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    Else
                        Me.TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    Me.TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            ' For 2013 to 2015, the income limit is 500000 and the rebate is at most 2000.
            Case 2013, 2014, 2015
                If Me.SalaryObject.PanFur = False Then
                    If Val(vl) = Val("1") Or Val(vl) = Val("0") Then
                        If Val(TxtFld11.Text) <= 500000 Then
                            If Val(TxtFld12.Text) > 2000 Then
                                Me.TxtRebate.Text = "2000"
                            Else
                                Me.TxtRebate.Text = Val(TxtFld12.Text)
                            End If
                            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                        Else
                            Me.TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    Else
                        Me.TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    Me.TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
        End Select

        ' With rounding on, Math.Round without a mode uses banker's rounding, so 2.5 becomes 2 in
        ' the boxes. The total uses AwayFromZero, so TxtEcess and TxtSHEC, which are not rounded
        ' in place, go 2.5 to 3 only inside the sum. TxtFld13III is subtracted without rounding.
        If roundoffsalflag = True Then
            TxtFld12.Text = Math.Round(Val(TxtFld12.Text), 0)
            TxtRebate.Text = Math.Round(Val(TxtRebate.Text), 0)
            txtAftRebate.Text = Math.Round(Val(txtAftRebate.Text), 0)
            TxtSurcharge.Text = Math.Round(Val(TxtSurcharge.Text), 0)
            TmpStr = Math.Round(Val(txtAftRebate.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSurcharge.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSHEC.Text), 0, MidpointRounding.AwayFromZero) - (Val(TxtFld13III.Text))
        Else
            ' Without rounding, the total is after-rebate tax plus surcharge, TxtEcess and
            ' TxtSHEC, minus TxtFld13III, kept to two decimals.
            TmpStr = Format(Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text), "0.00")
        End If
        TxtFld15.Text = TmpStr
        ' txt337Total is salary after TxtFld2 but before txtTaxSal, floored at zero. txtTotalSal
        ' then adds the previous-employer amount back.
        txt337Total.Text = Format(Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text), "0.00")
        txt337Total.Text = Convert.ToString(Val(NonNegativeValue(txt337Total.Text)))
        txtTotalSal.Text = Format(Val(txt337Total.Text) + Val(txtTaxSal.Text), "0.00")
        ' txtWholeTax sums txtTaxDed, TxtFld16 and TxtFld388A. TxtFld17 is tax payable minus that
        ' sum and is not floored, so an excess deduction shows as a negative value. For example,
        ' 40000 - 45000 gives -5000.00.
        txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text) + Val(TxtFld388A.Text), "0.00")
        TxtFld17.Text = Format(Val(TxtFld15.Text) - (Val(txtWholeTax.Text)), "0.00")

        ' Receives the same total that was just put in TxtFld15. It runs before the copy below, so
        ' any text box it changes is the value saved to SalaryObject.
        CalTax20PANNOTAVBL(TmpStr)

        ' The write-back reads each text box again through Val, so SalaryObject holds the final
        ' displayed values. fld12 takes the after-rebate tax, not TxtFld12, and Rebate87A takes
        ' TxtRebate.
        Me.SalaryObject.fld1a = Val(TxtFld1a.Text)
        Me.SalaryObject.fld1b = Val(TxtFld1b.Text)
        Me.SalaryObject.fld1c = Val(TxtFld1c.Text)
        Me.SalaryObject.fld2 = Val(TxtFld2.Text)
        Me.SalaryObject.fld4b = Val(TxtFld4b.Text)
        Me.SalaryObject.fld4c = Val(TxtFld4c.Text)
        Me.SalaryObject.fld6 = Val(TxtFld6.Text)
        Me.SalaryObject.fld337A = Val(NonNegativeValue(TxtFld337A.Text))
        Me.SalaryObject.fld7 = Val(TxtFld7.Text)
        Me.SalaryObject.fld8 = Val(TxtFld8.Text)
        Me.SalaryObject.fld10 = Val(TxtFld10.Text)
        Me.SalaryObject.fld11 = Val(TxtFld11.Text)
        Me.SalaryObject.fld12 = Val(txtAftRebate.Text)
        Me.SalaryObject.surcharge = Val(TxtSurcharge.Text)
        Me.SalaryObject.Ecess = Val(TxtEcess.Text)
        Me.SalaryObject.SHEC = Val(TxtSHEC.Text)
        Me.SalaryObject.fld13III = Val(TxtFld13III.Text)
        Me.SalaryObject.fld15 = Val(TxtFld15.Text)
        Me.SalaryObject.fld16 = Val(TxtFld16.Text)
        Me.SalaryObject.fld17 = Val(TxtFld17.Text)
        Me.SalaryObject.Rebate87A = Val(TxtRebate.Text)
        Me.SalaryObject.PrvEmpAmt = Val(txtTaxSal.Text)
        Me.SalaryObject.TotTaxDed = Val(txtWholeTax.Text)
        Me.SalaryObject.PrvTaxDed = Val(txtTaxDed.Text)
        Me.SalaryObject.Fld388A = Val(TxtFld388A.Text)
        ' CmbYesNo index 1 stores PanFur as False. Any other index, including no selection, stores
        ' True.
        Me.SalaryObject.PanFur = IIf(CmbYesNo.SelectedIndex = 1, False, True)
        ' regime115BAC is refreshed from the combo only after 2019. For 2019 and earlier it keeps
        ' its existing value.
        If gCurrentFinyear > 2019 Then Me.SalaryObject.regime115BAC = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, False, True)
        Me.SalaryObject.IsStandardDeduction = ChkStandarddeduction.Checked
        Me.SalaryObject.HPIncome = Val(txtHPIncome.Text)
        Me.SalaryObject.OtherSource1922B = Val(txtOtherSource1922B.Text)
        ' Called last, so UpdateTDSDetails sees a fully updated SalaryObject.
        UpdateTDSDetails()
    End Sub

End Class
