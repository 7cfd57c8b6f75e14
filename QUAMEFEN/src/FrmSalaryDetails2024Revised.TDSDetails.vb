' Recomputes the tax figures for one deductee on the salary form. It loads the deductee's data,
' runs the salary object's calculation, and then applies a rebate. The rebate rule is chosen by
' financial year, the regime flag, the deductee's RecState in DeducteeMaster and the PanFur flag.
' The code then shows surcharge, cess, total tax, salary totals and balance in text boxes, copies
' every displayed figure back into ObjSalaryRevised, and calls TaxCalNewRegime2020. pauseUpdate is
' held True while the rebate boxes are rewritten and is cleared on both the success and failure
' paths.
Option Compare Text
Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager
Imports GenerateSelectionQuary
Imports Telerik
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Localization
Imports Telerik.WinControls.UI.Export
Imports Telerik.WinControls.Data.SortDescriptor
Imports System.Net.Http
Imports Newtonsoft.Json
Partial Public Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' The result is True only after TaxCalNewRegime2020 returns and False after any exception.
    ''' Order matters here: calculateSalaryDetails must run before TxtFld12 is read, and the text
    ''' boxes are derived before their values are copied back into ObjSalaryRevised.
    ''' </summary>
    Public Function UpdateTDSDetails() As Boolean
        ' gTotSal holds the total tax as text, either rounded or with two decimals. It is shown in
        ' TxtFld15 and passed on to CalTax20PANNOTAVBL.
        Dim gTotSal As String = ""
        Try
            ' Called first with empid, before the salary object calculates anything.
            GetDeducteeData(empid)
            UpdateTDSDetails = False
            
            ' The outputs of this call are read back below through fld12, surcharge, Ecess and
            ' SHEC, so it must run before any of them is displayed.
            ObjSalaryRevised.calculateSalaryDetails(roundoffsalflag, RecState)

            '-- for calculatng non rounded off annexture-II

            pauseUpdate = True

            ' TxtFld12 now holds the tax before rebate, and every year branch below reads it from
            ' this box.
            TxtFld12.Text = ObjSalaryRevised.fld12

            ' RecState is read once here for the 2023-onward branches, which accept it only when
            ' Val gives 1 or 0. The older branches run their own query instead.
            Dim rsFld12 As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & My.Settings.gCurrentOrgID & "' AND DeducteeID = '" & My.Settings.G_DeducteeID & "'")

            ' ---Changed from 2013 to 2017 as rebate given after employees sign declaration 
            If gCurrentFinyear >= 2025 Then
                ' No rebate is given when PanFur is True; the tax after rebate then equals
                ' TxtFld12.
                If ObjSalaryRevised.PanFur = False Then
                    If Val(rsFld12) = Val("1") Or Val(rsFld12) = Val("0") Then
                        If ObjSalaryRevised.regime115BAC = True Then
                            ' In the new regime from 2025, the rebate equals the tax up to an
                            ' income of 1,200,000. For example, an income of 1,100,000 with a tax
                            ' of 50,000 gives a rebate of 50,000 and leaves 0.
                            If Val(TxtFld11.Text) <= 1200000 Then
                                If Val(TxtFld12.Text) > 60000 Then
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 1200000)
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                If Val(TxtRebate.Text) < 0 Then TxtRebate.Text = "0"
                                txtAftRebate.Text = System.Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else

                                If Val(TxtFld12.Text) > 60000 Then
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 1200000)
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 1200000)
                                End If
                                If Val(TxtRebate.Text) < 0 Then TxtRebate.Text = "0"
                                txtAftRebate.Text = System.Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            End If
                        ElseIf ObjSalaryRevised.regime115BAC = False Then
                            ' In the old regime, the rebate is capped at 12,500 for incomes up to
                            ' 500,000. A tax of 15,000 gives a rebate of 12,500 and leaves 2,500;
                            ' any larger income gets no rebate.
                            If Val(TxtFld11.Text) <= 500000 Then
                                If Val(TxtFld12.Text) > 12500 Then
                                    TxtRebate.Text = "12500"
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                If Val(TxtRebate.Text) < 0 Then TxtRebate.Text = "0"
                                txtAftRebate.Text = System.Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        End If
                        ' Both boxes are clamped at zero after either regime path for 2025 onward.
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
            ElseIf gCurrentFinyear >= 2024 Then
                If ObjSalaryRevised.PanFur = False Then
                    If Val(rsFld12) = Val("1") Or Val(rsFld12) = Val("0") Then
                        If ObjSalaryRevised.regime115BAC = True Then
                            If Val(TxtFld11.Text) <= 700000 Then
                                If Val(TxtFld12.Text) > 25000 Then
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = System.Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            ElseIf Val(TxtFld11.Text) <= 722220 Then
                                If Val(TxtFld12.Text) > 25000 Then
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                End If
                                txtAftRebate.Text = System.Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        ElseIf ObjSalaryRevised.regime115BAC = False Then
                            ' The old-regime rule for 2024 matches the 2025 rule: a cap of 12,500
                            ' up to an income of 500,000.
                            If Val(TxtFld11.Text) <= 500000 Then
                                If Val(TxtFld12.Text) > 12500 Then
                                    TxtRebate.Text = "12500"
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = System.Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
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
                If ObjSalaryRevised.PanFur = False Then
                    If Val(rsFld12) = Val("1") Or Val(rsFld12) = Val("0") Then
                        If ObjSalaryRevised.regime115BAC = True Then
                            ' An income of 720,000 with a tax of 27,000 gives 27,000 − 20,000 =
                            ' 7,000 as the rebate, leaving 20,000.
                            If Val(TxtFld11.Text) <= 727770 Then
                                If Val(TxtFld12.Text) > 25000 Then
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = System.Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        ElseIf ObjSalaryRevised.regime115BAC = False Then
                            If Val(TxtFld11.Text) <= 500000 Then
                                If Val(TxtFld12.Text) > 12500 Then
                                    TxtRebate.Text = "12500"
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = System.Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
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
                If GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & My.Settings.gCurrentOrgID & "' AND DeducteeID = '" & My.Settings.G_DeducteeID & "'") <> "2" Then
                    If Val(TxtFld11.Text) <= 500000 Then
                        If Val(TxtFld12.Text) > 12500 Then
                            TxtRebate.Text = "12500"
                        Else
                            TxtRebate.Text = Val(TxtFld12.Text)
                        End If
                        txtAftRebate.Text = System.Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            ElseIf gCurrentFinyear >= 2017 Then
                If GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & My.Settings.gCurrentOrgID & "' AND DeducteeID = '" & My.Settings.G_DeducteeID & "'") <> "2" Then
                    If Val(TxtFld11.Text) <= 350000 Then
                        If Val(TxtFld12.Text) > 2500 Then
                            TxtRebate.Text = "2500"
                        Else
                            TxtRebate.Text = Val(TxtFld12.Text)
                        End If
                        txtAftRebate.Text = System.Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            ElseIf gCurrentFinyear = 2016 Then
                If GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & My.Settings.gCurrentOrgID & "' AND DeducteeID = '" & My.Settings.G_DeducteeID & "'") = "1" Then
                    If Val(TxtFld11.Text) <= 500000 Then
                        If Val(TxtFld12.Text) > 5000 Then
                            TxtRebate.Text = "5000"
                        Else
                            TxtRebate.Text = Val(TxtFld12.Text)
                        End If
                        txtAftRebate.Text = System.Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            ElseIf gCurrentFinyear >= 2013 And gCurrentFinyear <= 2015 Then
                If GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & My.Settings.gCurrentOrgID & "' AND DeducteeID = '" & My.Settings.G_DeducteeID & "'") = "1" Then
                    If Val(TxtFld11.Text) <= 500000 Then
                        If Val(TxtFld12.Text) > 2000 Then
                            TxtRebate.Text = "2000"
                        Else
                            TxtRebate.Text = Val(TxtFld12.Text)
                        End If
                        txtAftRebate.Text = System.Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            End If

            ' Cleared here once the rebate boxes are final; the Catch block clears it too.
            pauseUpdate = False

            ' When nothing is left after rebate, Ecess on the salary object is zeroed first, so
            ' both TxtEcess and the total below exclude it.
            If Val(txtAftRebate.Text) = 0 Then ObjSalaryRevised.Ecess = 0
            TxtSurcharge.Text = ObjSalaryRevised.surcharge
            TxtEcess.Text = ObjSalaryRevised.Ecess
            TxtSHEC.Text = ObjSalaryRevised.SHEC


            ' The total tax is the tax after rebate plus surcharge, Ecess and SHEC, minus
            ' TxtFld13III. For example, 10,000 + 0 + 400 + 0 − 0 = 10,400. roundoffsalflag chooses
            ' between a whole-number result and one with two decimals.
            If roundoffsalflag Then
                gTotSal = System.Math.Round((Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text)), 0)
            Else
                gTotSal = Format((Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text)), "0.00")
            End If


            TxtFld15.Text = gTotSal

            ' txt337Total is fld1a + fld1b + fld1c − fld2. It is passed through
            ' modCommon.NonNegativeValue and then added to txtTaxSal to give txtTotalSal.
            txt337Total.Text = Format((Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text)), "0.00")
            txt337Total.Text = System.Convert.ToString(Val(modCommon.NonNegativeValue(txt337Total.Text)))
            txtTotalSal.Text = Format((Val(txt337Total.Text) + Val(txtTaxSal.Text)), "0.00")
            ' txtWholeTax adds the tax from txtTaxDed, TxtFld16 and TxtFld388A. TxtFld17 is the
            ' total tax minus that sum, so 10,400 − 9,000 gives 1,400, and a larger deduction
            ' gives a negative figure.
            txtWholeTax.Text = Format((Val(txtTaxDed.Text) + Val(TxtFld16.Text) + Val(TxtFld388A.Text)), "0.00")
            TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")

            ' Receives the same total that was just shown in TxtFld15.
            CalTax20PANNOTAVBL(gTotSal)

            ' Passing the input values to ObjSalaryRevised Object
            ObjSalaryRevised.fld1a = Val(TxtFld1a.Text)
            ' These write-backs copy the displayed figures into ObjSalaryRevised, so
            ' TaxCalNewRegime2020 and later readers see any edits made in the boxes.
            ObjSalaryRevised.fld1b = Val(TxtFld1b.Text)
            ObjSalaryRevised.fld1c = Val(TxtFld1c.Text)
            ObjSalaryRevised.fld2 = Val(TxtFld2.Text)
            ObjSalaryRevised.fld4b = Val(TxtFld4b.Text)
            ObjSalaryRevised.fld4c = Val(TxtFld4c.Text)
            ObjSalaryRevised.fld6 = Val(TxtFld6.Text)
            ' TxtFld337A goes through modCommon.NonNegativeValue before Val, as txt337Total does
            ' above.
            ObjSalaryRevised.fld337A = Val(modCommon.NonNegativeValue(TxtFld337A.Text))
            '   Passing this value if it has been edited in TxtFld337A
            ObjSalaryRevised.fld7 = Val(TxtFld7.Text)
            ObjSalaryRevised.fld8 = Val(TxtFld8.Text)
            ObjSalaryRevised.fld10 = Val(TxtFld10.Text)
            ObjSalaryRevised.fld11 = Val(TxtFld11.Text)
            ' fld12 takes the tax after rebate, not the pre-rebate value that was shown in
            ' TxtFld12, and Rebate87A takes the rebate itself.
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
            ' PanFur becomes False only when CmbYesNo is at index 1; any other index, including no
            ' selection, makes it True.
            ObjSalaryRevised.PanFur = IIf(CmbYesNo.SelectedIndex = 1, False, True)
            ' From 2023, both combos show index 1 when regime115BAC is True and index 0 otherwise.
            ' For 2020 to 2022 the mapping is inverted. Earlier years leave both combos untouched.
            If gCurrentFinyear >= 2023 Then
                CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = False, 0, 1)
                CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = True, 1, 0)
            ElseIf (gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022) Then
                CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = False, 1, 0)
                CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC = True, 0, 1)
            End If
            ObjSalaryRevised.IsStandardDeduction = ChkStandarddeduction.Checked
            ObjSalaryRevised.HPIncome = Val(txtHPIncome.Text)
            ObjSalaryRevised.OtherSource1922B = Val(txtOtherSource1922B.Text)
            ObjSalaryRevised.Fld388A = CType(Val(TxtFld388A.Text), Double)
            ' Runs last, after every field above is set, so it sees the final rebate, cess and
            ' totals.
            TaxCalNewRegime2020()
            UpdateTDSDetails = True '20-Dec-2018
        Catch ex As Exception
            pauseUpdate = False
            UpdateTDSDetails = False
        End Try

    End Function
End Class
