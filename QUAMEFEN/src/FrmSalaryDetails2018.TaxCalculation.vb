' Recomputes the deductee's salary tax summary from the form's text boxes and copies the results
' into SalaryObject. Salary figures flow into taxable salary, then gross total income and total
' income, which is optionally rounded to a multiple of 10. A rebate is then chosen by financial
' year, tax regime, the SalaryObject.PanFur flag and the deductee's RecState in DeducteeMaster.
' Total tax and balance payable are derived from the rebate result, and CalTax20PANNOTAVBL runs
' only once these boxes are filled. Most intermediate results are written back into text boxes and
' re-read with Val, so the order of the steps matters.
Imports System.IO.Directory
Imports System.Web

Imports DataAccessLayer.ClsDLDataManager
Imports GenerateSelectionQuary
Imports GenricClass
Imports GenricClass.clsMain
Imports GenricClass.ClsTaxProvision
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2018
    Inherits Telerik.WinControls.UI.RadForm


#Region "REFRESH FORM FOR NEW DEDUCTEE"

    Private Sub TaxCalReset()

    
        ' Nothing is recalculated or copied to SalaryObject while either flag is set.
        If fetchingdata Then Exit Sub
        If pauseUpdate Then Exit Sub

        ''New Tax  Regime

        If SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then

            ' Only the new regime from 2020 rejects a house property loss; the box is reset to 0
            ' before it is added into TxtFld7.
            If  Val(txtHPIncome.Text )< 0 Then
                 ShowMessage("Negative value is not allowed for House Propety in new Tax Regime.", MessageBoxButtons.OK, sProdName,
                      MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                txtHPIncome.Text = "0"
            End If
        End If
        TxtFld7.Text = Val(txtHPIncome.Text) + Val(txtOtherSource1922B.Text)
        Dim fld6 As Double
        Dim fld11 As Double
        Dim fld10 As String

        ' Salary after TxtFld2 plus txtTaxSal sets the ceiling for an automatic standard
        ' deduction, e.g. 30000 gives a deduction of 30000 and a negative figure gives 0.
        fld6 = (Val(TxtFld1a.text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text)) - Val(TxtFld2.Text) + Val(txtTaxSal.Text)
        If gCurrentFinyear >= 2023 Then

            If ChkStandarddeduction.Checked Then
                If fld6 > 50000 Then
                    TxtFld337A.Text = 50000
                Else
                    TxtFld337A.Text = Convert.ToString(NonNegativeValue(fld6))
                End If

            Else
                ' When the box is unchecked the typed deduction is kept but capped, so 60000
                ' becomes 50000.
                TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
            End If

        ElseIf gCurrentFinyear >= 2019 Then


            ' From 2020 to 2022 the new regime zeroes the standard deduction, TxtFld4b and
            ' TxtFld4c; the 2023 branch above zeroes none of them.
            If SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then
                '--------------new tax regime from 2020
                TxtFld337A.Text = "0"
                TxtFld4b.Text = "0"
                TxtFld4c.Text = "0"
                '----------------------------  
            Else
                If ChkStandarddeduction.Checked Then
                    If fld6 > 50000 Then
                        TxtFld337A.Text = 50000
                    Else
                        TxtFld337A.Text = Convert.ToString(NonNegativeValue(fld6))
                    End If

                Else
                    TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
                End If
            End If

        ElseIf gCurrentFinyear = 2018 Then

            If ChkStandarddeduction.Checked Then
                If fld6 > 40000 Then
                    TxtFld337A.Text = 40000
                Else
                    TxtFld337A.Text = Convert.ToString(NonNegativeValue(fld6))
                End If

            Else
                TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 40000, 40000, TxtFld337A.Text)
            End If

        Else
            ' Years before 2018 get no standard deduction.
            TxtFld337A.Text = "0"
        End If
      

        ' TxtFld4b is capped at 5000 and focused so the corrected value is visible.
        If Val(TxtFld4b.Text) > 5000 Then
            TxtFld4b.Text = 5000
            TxtFld4b.Focus()
            TxtFld4b.SelectAll()
        End If

        ' Example: TxtFld1a 600000, TxtFld2 20000, txtTaxSal 0, TxtFld4b 2500 and a deduction of
        ' 50000 give 527500; a negative result is stored as 0.
        fld11 = (Val(TxtFld1a.text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text)) + Val(txtTaxSal.Text) - (Val(TxtFld2.Text) + Val(TxtFld4b.Text) + Val(TxtFld4c.Text) + Val(TxtFld337A.Text))
        If fld11 < 0 Then fld11 = 0

        fld10 = Format(fld11, "0.00")
        TxtFld6.Text = fld10
        If Val(TxtFld6.text) < 0 Then TxtFld6.text = "0"
        fld10 = Format(Val(TxtFld7.text) + Val(TxtFld6.text), "0.00")
        TxtFld8.text = fld10

        fld10 = Format(Val(TxtFld9I.Text) + Val(TxtFld9II.Text), "0.00")
        TxtFld10.text = fld10

        ' fld6 is reused for total income, gross total income less TxtFld10, floored at 0.
        fld6 = Val(TxtFld8.text) - Val(TxtFld10.text)
        If fld6 < 0 Then fld6 = 0

        fld10 = Format(fld6, "0.00")

        If roundoffsalflag Then
            ' Rounds to a multiple of 10. A remainder below 5 rounds down and 5 or above
            ' rounds up, so 123454.50 becomes 123450 and 123455 becomes 123460.
            fld10 = IIf(Val(fld10) Mod 10 = 0, fld10, IIf(Val(fld10) Mod 10 > 0 And Val(fld10) Mod 10 < 5, Val(fld10) - Val(fld10) Mod 10, Val(fld10) - Val(fld10) Mod 10 + 10))
        End If

        TxtFld11.text = fld10
        Dim rectype As String

        ' RecState is read again on every recalculation and selects whether any rebate applies
        ' below.
        rectype = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & My.MySettings.Default.gCurrentOrgID & "' AND DeducteeID = '" & My.MySettings.Default.G_DeducteeID & "'")


        ' In every year branch the rebate applies only when PanFur is false and RecState is 0 or
        ' 1; otherwise the rebate is 0 and the tax after rebate equals TxtFld12.
        If gCurrentFinyear >= 2023 Then
            If Not SalaryObject.PanFur Then
                If Val(rectype) = Val("1") Or Val(rectype) = Val("0") Then

                    If SalaryObject.regime115BAC = True Then

                        '--------------new tax regime from 2023
                        If Val(TxtFld11.Text) <= 727770 Then
                            ' Above 25000 of tax the rebate is tax minus the income above 700000,
                            ' so tax after rebate equals income minus 700000: income 710000 with
                            ' tax 26000 gives a rebate of 16000 and leaves 10000.
                            If Val(TxtFld12.Text) > 25000 Then
                                TxtRebate.Text = (Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000))

                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If
                            txtAftRebate.text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.text))
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.text = TxtFld12.Text
                        End If
                        '----------------------------  

                    ElseIf SalaryObject.regime115BAC = False Then
                        ' Old regime example: income 480000 with tax 11500 gives a rebate of 11500
                        ' and leaves 0; with tax 14000 the rebate is 12500 and 1500 remains.
                        If Val(TxtFld11.Text) <= 500000 Then
                            If Val(TxtFld12.Text) > 12500 Then
                                TxtRebate.Text = 12500
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If
                            txtAftRebate.text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.text))
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.text = TxtFld12.Text
                        End If
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.text = TxtFld12.Text
                End If
            Else
                TxtRebate.Text = "0"
                txtAftRebate.text = TxtFld12.Text
            End If
        ElseIf gCurrentFinyear >= 2019 Then
            If Not SalaryObject.PanFur Then
                If Val(rectype) = Val("1") Or Val(rectype) = Val("0") Then
                    If Val(TxtFld11.Text) <= 500000 Then
                        If Val(TxtFld12.Text) > 12500 Then
                            TxtRebate.Text = 12500

                        Else
                            TxtRebate.Text = Val(TxtFld12.Text)
                        End If
                        txtAftRebate.text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.text))
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.text = TxtFld12.Text
                End If
            Else
                TxtRebate.Text = "0"
                txtAftRebate.text = TxtFld12.Text
            End If
        ElseIf (gCurrentFinyear = 2017 Or gCurrentFinyear = 2018) Then
            If Not SalaryObject.PanFur Then
                If Val(rectype) = Val("1") Or Val(rectype) = Val("0") Then
                    If Val(TxtFld11.Text) <= 350000 Then
                        If Val(TxtFld12.Text) > 2500 Then
                            TxtRebate.Text = 2500

                        Else
                            TxtRebate.Text = Val(TxtFld12.Text)
                        End If
                        txtAftRebate.text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.text))
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.text = TxtFld12.Text
                End If
            Else
                TxtRebate.Text = "0"
                txtAftRebate.text = TxtFld12.Text
            End If
        ElseIf gCurrentFinyear = 2016 Then
            If Not SalaryObject.PanFur Then
                If Val(rectype) = Val("1") Or Val(rectype) = Val("0") Then
                    If Val(TxtFld11.Text) <= 500000 Then
                        If Val(TxtFld12.Text) > 5000 Then
                            TxtRebate.Text = 5000

                        Else
                            TxtRebate.Text = Val(TxtFld12.Text)
                        End If
                        txtAftRebate.text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.text))
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.text = TxtFld12.Text
                End If
            Else
                TxtRebate.Text = "0"
                txtAftRebate.text = TxtFld12.Text
            End If
        ElseIf gCurrentFinyear = 2013 Or gCurrentFinyear = 2014 Or _
        gCurrentFinyear = 2015 Then
            ' For 2013 to 2015 the limits are 500000 income and 2000 rebate; years not listed in
            ' any branch leave both rebate boxes unchanged.
            If Not SalaryObject.PanFur Then
                If Val(rectype) = Val("1") Or Val(rectype) = Val("0") Then
                    If Val(TxtFld11.Text) <= 500000 Then
                        If Val(TxtFld12.Text) > 2000 Then
                            TxtRebate.Text = 2000

                        Else
                            TxtRebate.Text = Val(TxtFld12.Text)
                        End If
                        txtAftRebate.text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.text))
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.text = TxtFld12.Text
                End If
            Else
                TxtRebate.Text = "0"
                txtAftRebate.text = TxtFld12.Text
            End If
        End If

        Dim TotalTAX As String
        
        ' With rounding on, each component is rounded to a whole amount with halves going up, so
        ' 1234.5 becomes 1235, and TxtFld13III is subtracted unrounded.
        If roundoffsalflag Then
            TotalTAX = Math.Round(Val(txtAftRebate.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSurcharge.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSHEC.Text), 0, MidpointRounding.AwayFromZero) - Val(TxtFld13III.Text)
        Else

            TotalTAX = Format((Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text)), "0.00")
        End If



        TxtFld15.Text = TotalTAX
        ' Salary after TxtFld2, excluding txtTaxSal, is floored at 0 before txtTaxSal is added
        ' back for the total salary.
        txt337Total.text = Format((Val(TxtFld1a.text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text)), "0.00")

        txt337Total.Text = Convert.ToString(Val(NonNegativeValue(txt337Total.Text)))
        txtTotalSal.text = Format(Val(txt337Total.text) + Val(txtTaxSal.Text), "0.00")
        txtWholeTax.text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text), "0.00")
        ' Balance is total tax less the combined amount of txtTaxDed and TxtFld16, and may be
        ' negative.
        TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.text), "0.00")

        ' Runs after TxtFld15 and the other totals are filled, with the same total tax string.
        CalTax20PANNOTAVBL(TotalTAX)

        ' Values are copied from the boxes only after every box above has its final value for this
        ' pass.
        SalaryObject.fld1a = Val(TxtFld1a.text)
        SalaryObject.fld1b = Val(TxtFld1b.Text)
        SalaryObject.fld1c = Val(TxtFld1c.Text)
        SalaryObject.fld2 = Val(TxtFld2.Text)
        SalaryObject.fld4b = Val(TxtFld4b.Text)
        SalaryObject.fld4c = Val(TxtFld4c.Text)
        SalaryObject.fld6 = Val(TxtFld6.text)
        SalaryObject.fld337A = Val(NonNegativeValue(TxtFld337A.Text))
        SalaryObject.fld7 = Val(TxtFld7.text)
        SalaryObject.fld8 = Val(TxtFld8.text)
        SalaryObject.fld10 = Val(TxtFld10.text)
        SalaryObject.fld11 = Val(TxtFld11.text)
        ' fld12 takes the tax after rebate, not the raw TxtFld12 value.
        SalaryObject.fld12 = Val(txtAftRebate.text)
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
        ' The rebate branches above read PanFur and regime115BAC as stored before these
        ' assignments, so a combo change first affects the rebate on the next recalculation. Index
        ' 1 means False, and any other index, including none, means True.
        SalaryObject.PanFur = IIf(CmbYesNo.SelectedIndex = 1, False, True)
        If gCurrentFinyear > 2019 Then
            ' The regime choice is stored only for years after 2019; earlier years keep the
            ' existing value.
            SalaryObject.regime115BAC = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, False, True)
        End If

        SalaryObject.IsStandardDeduction = ChkStandarddeduction.Checked

        SalaryObject.HPIncome = Val(txtHPIncome.Text)

        SalaryObject.OtherSource1922B = Val(txtOtherSource1922B.Text)

    End Sub


#End Region


End Class
