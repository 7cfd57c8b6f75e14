' Recomputes one employee's tax on the salary form and writes the results back to the shared
' ObjSalaryRevised object. ObjSalaryRevised computes the base figures first. A rebate is then
' chosen by gCurrentFinyear and the stored RecState, and the net tax, totals and balance are
' derived from the form's text boxes. Every form value is then copied back into the object, and
' TaxCalNewRegime2020 runs last, so it sees the updated object. Option Compare Text makes the
' RecState string comparisons case-insensitive.
Option Compare Text
Imports System.ServiceProcess
Imports System.Data.SqlClient
Imports Telerik.WinControls
Imports DataAccessLayer
Partial Public Class FrmSalaryDetails2018Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Returns True only after every step, including TaxCalNewRegime2020, has finished; any
    ''' exception returns False and can leave the form's boxes partly updated.
    ''' </summary>
    Public Function UpdateTDSDetails() As Boolean
        ' Holds the computed Fld15 figure, which is also handed to CalTax20PANNOTAVBL.
        Dim str1 As String = ""
        Try
            ' Runs before the salary calculation, so the calculation and the text boxes read below
            ' follow it.
            GetDeducteeData(empid)
            ' The result stays False unless execution reaches the end of the Try block.
            UpdateTDSDetails = False
            ObjSalaryRevised.calculateSalaryDetails(roundoffsalflag, RecState)
            pauseUpdate = True
            ' The rebate logic reads the pre-rebate tax from this box, not from the object, so it
            ' must be filled first.
            TxtFld12.Text = ObjSalaryRevised.fld12

            '*******Calculation of rebate using condition****
            Dim rec1 As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")
            ' Bands are tested newest first, so each ">=" test picks one range of years; 2013 to
            ' 2018 are matched by exact year, and any other year falls to the no-rebate Else.
            If gCurrentFinyear >= 2024 Then
                'For 2024-25 ====================================================================================================
                If ObjSalaryRevised.PanFur = False Then
                    ' Only a RecState of 1 or 0 qualifies for a rebate here; any other value gets
                    ' a rebate of zero.
                    If Val(rec1) = Val("1") Or Val(rec1) = Val("0") Then
                        If ObjSalaryRevised.regime115BAC Then
                            ' Up to 700000 the whole tax is rebated when it is 25000 or less, so
                            ' the tax after rebate is 0.
                            If Val(TxtFld11.Text) <= 700000 Then
                                If Val(TxtFld12.Text) > 25000 Then
                                    ' Takes the tax minus the part of income above 700000 as the
                                    ' rebate.
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Convert.ToString((Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                            ElseIf Val(TxtFld11.Text) <= 722220 Then
                                If Val(TxtFld12.Text) > 25000 Then
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                End If
                                txtAftRebate.Text = Convert.ToString((Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                            Else
                                ' Income above 722220 gets no rebate.
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        Else
                            ' Old-regime rule: the rebate is capped at 12500 for income up to
                            ' 500000; e.g. tax 15000 gives a rebate of 12500 and 2500 left, and
                            ' tax 9000 leaves 0.
                            If Val(TxtFld11.Text) <= 500000 Then
                                If Val(TxtFld12.Text) > 12500 Then
                                    TxtRebate.Text = "12500"
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Convert.ToString((Val(TxtFld12.Text) - Val(TxtRebate.Text)))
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
            ElseIf gCurrentFinyear >= 2023 Then
                'For 2023-24 ====================================================================================================
                If ObjSalaryRevised.PanFur = False Then
                    ' Same RecState test as the 2024 branch, using the rec1 value read above.
                    If Val(rec1) = Val("1") Or Val(rec1) = Val("0") Then
                        If ObjSalaryRevised.regime115BAC Then
                            ' One threshold covers both the full and the marginal rebate; e.g.
                            ' Fld11 720000 and Fld12 30000 give a rebate of 30000 - 20000 = 10000
                            ' and 20000 left, the excess over 700000.
                            If Val(TxtFld11.Text) <= 727770 Then
                                If Val(TxtFld12.Text) > 25000 Then
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Convert.ToString((Val(TxtFld12.Text) - Val(TxtRebate.Text)))
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        Else
                            ' Old-regime path for 2023, with the same 12500 cap and 500000 limit
                            ' as 2024.
                            If Val(TxtFld11.Text) <= 500000 Then
                                If Val(TxtFld12.Text) > 12500 Then
                                    TxtRebate.Text = "12500"
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Convert.ToString((Val(TxtFld12.Text) - Val(TxtRebate.Text)))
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
            ElseIf gCurrentFinyear >= 2019 Then
                'For 2019-20 to 2022-23 ====================================================================================================
                If ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'") <> "2" Then
                    If Val(TxtFld11.Text) <= 500000 Then
                        If Val(TxtFld12.Text) > 12500 Then
                            TxtRebate.Text = "12500"
                        Else
                            TxtRebate.Text = Val(TxtFld12.Text)
                        End If
                        ' IIf floors the tax after rebate at zero; e.g. tax 9000 on income 480000
                        ' gives a rebate of 9000 and 0 left.
                        txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            ElseIf gCurrentFinyear = 2018 Or gCurrentFinyear = 2017 Then
                'For 2017-18 & 2018-19 =================================================================================================
                If ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'") <> "2" Then
                    ' For 2017 and 2018 the cap is 2500 and the income limit is 350000.
                    If Val(TxtFld11.Text) <= 350000 Then
                        If Val(TxtFld12.Text) > 2500 Then
                            TxtRebate.Text = "2500"
                        Else
                            TxtRebate.Text = Val(TxtFld12.Text)
                        End If
                        txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            ElseIf gCurrentFinyear = 2016 Then
                'For 2016-17 =================================================================================================
                If ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'") = "1" Then
                    ' Cap 5000 with income up to 500000.
                    If Val(TxtFld11.Text) <= 500000 Then
                        If Val(TxtFld12.Text) > 5000 Then
                            TxtRebate.Text = "5000"
                        Else
                            TxtRebate.Text = Val(TxtFld12.Text)
                        End If
                        txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            ElseIf gCurrentFinyear = 2015 Or gCurrentFinyear = 2014 Or gCurrentFinyear = 2013 Then
                'For 2013-14, 2014-15 & 2015-16 =================================================================================================
                If ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'") = "1" Then
                    ' Same "1"-only test for 2013 to 2015, with a cap of 2000.
                    If Val(TxtFld11.Text) <= 500000 Then
                        If Val(TxtFld12.Text) > 2000 Then
                            TxtRebate.Text = "2000"
                        Else
                            TxtRebate.Text = Val(TxtFld12.Text)
                        End If
                        txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            Else
                ' Years before 2013 get no rebate, and the tax passes through unchanged.
                TxtRebate.Text = "0"
                txtAftRebate.Text = TxtFld12.Text
            End If

            pauseUpdate = False
            ' Surcharge, Ecess and SHEC are taken as computed at the start. The rebate step
            ' changes none of them; Ecess is cleared when the tax after rebate is zero.
            If Val(txtAftRebate.Text) = 0.0 Then ObjSalaryRevised.Ecess = 0.0
            TxtSurcharge.Text = ObjSalaryRevised.surcharge
            TxtEcess.Text = ObjSalaryRevised.Ecess
            TxtSHEC.Text = ObjSalaryRevised.SHEC
            If roundoffsalflag = True Then
                ' Rounds Fld15 to a whole number; Math.Round uses banker's rounding by default, so
                ' 10400.5 becomes 10400. E.g. 10000 after rebate plus Ecess 400 gives 10400.
                str1 = Math.Round((Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text)), 0)
            Else
                ' Without rounding the same sum keeps two decimals, e.g. "10400.00".
                str1 = Format((Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text)), "0.00")
            End If
            TxtFld15.Text = str1
            ' Adds 1a, 1b and 1c and subtracts 2; the next line passes the result through
            ' NonNegativeValue before it feeds txtTotalSal.
            txt337Total.Text = Format(Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text), "0.00")
            txt337Total.Text = Convert.ToString(Val(NonNegativeValue(txt337Total.Text)))
            ' Adds the amount from txtTaxSal to the total computed above.
            txtTotalSal.Text = Format(Val(txt337Total.Text) + Val(txtTaxSal.Text), "0.00")

            ' Combines the tax already deducted (txtTaxDed) with Fld16.
            txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text), "0.00")
            ' Balance is Fld15 minus that combined deduction; e.g. 10400 - 8000 = 2400.00, and a
            ' larger deduction gives a negative figure.
            TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")

            ' Receives the same Fld15 figure written to TxtFld15.
            CalTax20PANNOTAVBL(str1)
            ObjSalaryRevised.fld1a = Val(TxtFld1a.Text)
            ObjSalaryRevised.fld1b = Val(TxtFld1b.Text)
            ObjSalaryRevised.fld1c = Val(TxtFld1c.Text)
            ObjSalaryRevised.fld2 = Val(TxtFld2.Text)
            ObjSalaryRevised.fld4b = Val(TxtFld4b.Text)
            ObjSalaryRevised.fld4c = Val(TxtFld4c.Text)
            ObjSalaryRevised.fld6 = Val(TxtFld6.Text)
            ObjSalaryRevised.fld337A = Val(NonNegativeValue(TxtFld337A.Text))
            ObjSalaryRevised.fld7 = Val(TxtFld7.Text)
            ObjSalaryRevised.fld8 = Val(TxtFld8.Text)
            ObjSalaryRevised.fld10 = Val(TxtFld10.Text)
            ObjSalaryRevised.fld11 = Val(TxtFld11.Text)
            ' The object keeps the tax net of rebate in fld12, while the rebate itself goes to
            ' Rebate87A below.
            ObjSalaryRevised.fld12 = Val(txtAftRebate.Text)
            ObjSalaryRevised.surcharge = Val(TxtSurcharge.Text)
            ObjSalaryRevised.Ecess = Val(TxtEcess.Text)
            ObjSalaryRevised.SHEC = Val(TxtSHEC.Text)
            ObjSalaryRevised.fld13III = Val(TxtFld13III.Text)
            ObjSalaryRevised.fld15 = Val(TxtFld15.Text)
            ObjSalaryRevised.fld16 = Val(TxtFld16.Text)
            ObjSalaryRevised.fld17 = Val(TxtFld17.Text)
            ObjSalaryRevised.Rebate87A = Val(TxtRebate.Text)
            ObjSalaryRevised.PrvEmpAmt = Val(txtTaxSal.Text)
            ObjSalaryRevised.TotTaxDed = Val(txtWholeTax.Text)
            ObjSalaryRevised.PrvTaxDed = Val(txtTaxDed.Text)
            ' Only combo index 1 maps to PanFur False; every other index, including no selection,
            ' maps to True.
            ObjSalaryRevised.PanFur = IIf(CmbYesNo.SelectedIndex = 1, False, True)
            If gCurrentFinyear >= 2023 Then
                ' Here the combos are set from the object, not read: from 2023 on, the new regime
                ' sets YesNo to index 1.
                CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = False, 0, 1)
                CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = True, 1, 0)
            ElseIf gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                ' For 2020 to 2022 the mapping is reversed, so the new regime sets YesNo to index
                ' 0; 2019 and earlier leave both combos untouched.
                CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = False, 1, 0)
                CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = True, 0, 1)
            End If
            ObjSalaryRevised.IsStandardDeduction = ChkStandarddeduction.Checked
            ObjSalaryRevised.HPIncome = Val(txtHPIncome.Text)
            ObjSalaryRevised.OtherSource1922B = Val(txtOtherSource1922B.Text)
            ' Called after all the fields above are copied, so it works on this pass's values.
            TaxCalNewRegime2020()
            UpdateTDSDetails = True

        Catch ex As Exception
            ' Resets the flag so a failure does not leave updates paused.
            pauseUpdate = False
            UpdateTDSDetails = False
        End Try
    End Function
End Class
