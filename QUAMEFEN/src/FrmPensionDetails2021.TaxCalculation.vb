' Recomputes the salary tax sheet on FrmPensionDetails2021 in one pass over its text boxes, inside
' TaxCalReset. It caps the standard deduction by financial year and regime, then chains the
' taxable-income boxes from TxtFld1a down to TxtFld11. It picks a rebate rule from the year, the
' PAN flag and the deductee's RecState, and totals the result into TxtFld17 and TxtFld16. The form
' flags fetchingdata and pauseUpdate suppress the whole pass. SalaryObject is first read for its
' regime and PAN flags, then overwritten with the new figures before UpdateTDSDetails runs.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Imports System.Data.SqlClient
Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass.ClsCommon
Imports ICSharpCode.SharpZipLib.Zip

Imports GenricClass.ClsCommonfinancial
Imports ICSharpCode.SharpZipLib.Core
Imports System.Math
Imports System.IO.Compression
Imports Telerik.WinControls.UI.Localization
Imports CrystalDecisions.CrystalReports.Engine.ReportDocument

Imports System.Web
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports System.Net.Http
Imports Telerik.WinControls.UI

Partial Public Class FrmPensionDetails2021
    Inherits RadForm

    ''' <summary>
    ''' Every box is read through Val, so text that does not start with a number counts as 0 instead
    ''' of raising an error. Results are written back as text, mostly formatted to two decimals.
    ''' </summary>
    Private Sub TaxCalReset()
        Dim TmpDeduction As String
        Dim TaxableIncome As Double
        Dim CareFractTaxableIncome As Double
        Dim TotalTax As Double

        Dim PANFound As String
        ' Returning here leaves every box and every SalaryObject field unchanged while data is
        ' being fetched or updates are paused.
        If fetchingdata Then Exit Sub
        If pauseUpdate Then Exit Sub
        TxtFld7.Text = Val(txtOtherSource1922B.Text)
        Dim GrossSalary As Double = Val(TxtFld1a.Text)
        ' The standard deduction goes in TxtFld337A. When the checkbox is ticked it becomes the
        ' smaller of gross salary and the year's cap; otherwise a typed amount is kept but cut
        ' down to the cap. From 2024 the cap is 75000 under regime115BAC and 50000 otherwise, so a
        ' gross of 60000 gives 60000 and a gross of 720000 gives 75000.
        If gCurrentFinyear >= 2024 Then
            If SalaryObject.regime115BAC Then
                If ChkStandarddeduction.Checked Then
                    If GrossSalary > 75000 Then
                        TxtFld337A.Text = "75000"
                    Else
                        ' NonNegativeValue is applied in the 2023-onward branches, while the 2018
                        ' to 2022 branches copy the gross figure as it is.
                        TxtFld337A.Text = Convert.ToString(NonNegativeValue(GrossSalary))
                    End If
                Else
                    ' IIf yields an Object, so the box gets either the number 75000 or its own
                    ' text unchanged: a typed 80000 becomes 75000 and 30000 stays 30000.
                    TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 75000, 75000, TxtFld337A.Text)
                End If
            Else
                If ChkStandarddeduction.Checked Then
                    If GrossSalary > 50000 Then
                        TxtFld337A.Text = "50000"
                    Else
                        TxtFld337A.Text = Convert.ToString(NonNegativeValue(GrossSalary))
                    End If
                Else
                    TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
                End If
            End If
        ElseIf gCurrentFinyear >= 2023 Then
            If ChkStandarddeduction.Checked Then
                If GrossSalary > 50000 Then
                    TxtFld337A.Text = "50000"
                Else
                    TxtFld337A.Text = Convert.ToString(NonNegativeValue(GrossSalary))
                End If
            Else
                TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
            End If
        ElseIf gCurrentFinyear >= 2019 Then
            ' For 2020 to 2022 the regime115BAC flag zeroes both the standard deduction and
            ' TxtFld4c, so neither is subtracted from TxtFld1a below.
            If SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then
                TxtFld337A.Text = "0"
                TxtFld4c.Text = "0"
            ElseIf ChkStandarddeduction.Checked Then
                If GrossSalary > 50000 Then
                    TxtFld337A.Text = "50000"
                Else
                    TxtFld337A.Text = Convert.ToString(GrossSalary)
                End If
            Else
                TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
            End If
        ElseIf gCurrentFinyear = 2018 Then
            If ChkStandarddeduction.Checked Then
                If GrossSalary > 40000 Then
                    TxtFld337A.Text = "40000"
                Else
                    TxtFld337A.Text = Convert.ToString(GrossSalary)
                End If
            Else
                TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 40000, 40000, TxtFld337A.Text)
            End If
        Else
            ' Years before 2018 allow no standard deduction.
            TxtFld337A.Text = "0"
        End If
        ' TxtFld1a less (TxtFld4c + TxtFld337A), floored at 0. For example, 600000 - (2400 +
        ' 50000) gives 547600.
        TaxableIncome = Val(TxtFld1a.Text) - (Val(TxtFld4c.Text) + Val(TxtFld337A.Text))

        If TaxableIncome < 0 Then TaxableIncome = 0
        TmpDeduction = Format(TaxableIncome, "0.00")
        TxtFld6.Text = TmpDeduction
        If Val(TxtFld6.Text) < 0 Then TxtFld6.Text = "0"

        ' TxtFld8 adds the other-source income copied into TxtFld7 at the start. TxtFld10 sums
        ' TxtFld9I and TxtFld9II, which are stored later as CapVI and OTH.
        TmpDeduction = Format(Val(TxtFld7.Text) + Val(TxtFld6.Text), "0.00")
        TxtFld8.Text = TmpDeduction
        TmpDeduction = Format(Val(TxtFld9I.Text) + Val(TxtFld9II.Text), "0.00")
        TxtFld10.Text = TmpDeduction
        ' TxtFld11 is TxtFld8 less TxtFld10, floored at 0. It is the income that every rebate test
        ' below compares with its threshold.
        CareFractTaxableIncome = Val(TxtFld8.Text) - Val(TxtFld10.Text)
        If CareFractTaxableIncome < 0 Then CareFractTaxableIncome = 0
        TmpDeduction = Format(CareFractTaxableIncome, "0.00")
        If roundoffsalflag = True Then

            ' Rounds to a multiple of 10. A remainder below 5 rounds down and 5 or above
            ' rounds up, so 522504.5 becomes 522500, 522505 and 522506 become 522510, and an exact
            ' multiple is kept.
            TmpDeduction = IIf(Val(TmpDeduction) Mod 10 = 0, TmpDeduction, IIf((Val(TmpDeduction) Mod 10 > 0) And (Val(TmpDeduction) Mod 10 < 5), Val(TmpDeduction) - (Val(TmpDeduction) Mod 10), Val(TmpDeduction) - (Val(TmpDeduction) Mod 10) + 10))
        End If
        TxtFld11.Text = TmpDeduction
        ' Reads the deductee's RecState for the organisation and deductee IDs held in settings.
        ' Single quotes in either ID are doubled so each stays inside its SQL string literal. A
        ' rebate is granted below only when this value reads as 1 or 0 through Val and
        ' SalaryObject.PanFur is False.
        PANFound = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")
        ' The year branches are tested newest first, so each ElseIf covers the span up to the
        ' previous threshold. PanFur and regime115BAC are the values last stored in SalaryObject;
        ' this method refreshes them from the combo boxes only near its end.
        If gCurrentFinyear >= 2025 Then
            If SalaryObject.PanFur = False Then
                If Val(PANFound) = Val("1") Or Val(PANFound) = Val("0") Then
                    If SalaryObject.regime115BAC Then
                        ' Under regime115BAC from 2025 the threshold is 1200000. Above it, the
                        ' rebate is TxtFld12 less the excess over 1200000, floored at 0, so the
                        ' amount after rebate equals the excess. For example, income 1210000 with
                        ' 61500 in TxtFld12 gives a rebate of 51500 and leaves 10000. At or below
                        ' the threshold, txtAftRebate ends at 0 once the floors below apply.
                        If Val(TxtFld11.Text) <= 12 * 10 ^ 5 Then
                            If Val(TxtFld12.Text) > 60000 Then
                                TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - (12 * 10 ^ 5))
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If
                            If Val(TxtRebate.Text) < 0 Then TxtRebate.Text = "0"
                            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                        Else
                            If Val(TxtFld12.Text) > 60000 Then
                                TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - (12 * 10 ^ 5))
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - (12 * 10 ^ 5))
                            End If
                            If Val(TxtRebate.Text) < 0 Then TxtRebate.Text = "0"
                            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                        End If
                    Else
                        ' Under the old regime from 2025, the rebate is TxtFld12 capped at 12500,
                        ' and only when TxtFld11 is 500000 or less. Above that nothing is rebated
                        ' and txtAftRebate copies TxtFld12.
                        If Val(TxtFld11.Text) <= 5 * 10 ^ 5 Then
                            If Val(TxtFld12.Text) > 12500 Then
                                TxtRebate.Text = "12500"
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
                    ' These zero floors run only in the 2025-onward branch; the branches for
                    ' earlier years apply none.
                    If Val(TxtRebate.Text) < 0 Then TxtRebate.Text = "0"
                    If Val(txtAftRebate.Text) < 0 Then txtAftRebate.Text = "0"
                Else

                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            Else
                'NOTE PAN NOT AVL
                TxtRebate.Text = "0"
                txtAftRebate.Text = TxtFld12.Text
            End If
        ElseIf gCurrentFinyear >= 2024 Then
            If SalaryObject.PanFur = False Then
                If Val(PANFound) = Val("1") Or Val(PANFound) = Val("0") Then
                    If SalaryObject.regime115BAC Then

                        ' For 2024 under regime115BAC, up to 700000 the whole of TxtFld12 is
                        ' rebated when it is 25000 or less. Between 700000 and 722220 the rebate
                        ' is TxtFld12 less the excess over 700000, so income 710000 with 21000 in
                        ' TxtFld12 leaves 10000 after rebate. Above 722220 nothing is rebated.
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
                        ' The old regime in 2024 uses the same 12500 cap at incomes of 500000 or
                        ' less.
                        If Val(TxtFld11.Text) <= 500000 Then
                            If Val(TxtFld12.Text) > 12500 Then
                                TxtRebate.Text = "12500"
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
                'NOTE PAN NOT AVL
                TxtRebate.Text = "0"
                txtAftRebate.Text = TxtFld12.Text
            End If
        ElseIf gCurrentFinyear >= 2023 Then
            If SalaryObject.PanFur = False Then
                If Val(PANFound) = Val("1") Or Val(PANFound) = Val("0") Then
                    If SalaryObject.regime115BAC Then

                        ' For 2023 under regime115BAC there is one band, up to 727770. When
                        ' TxtFld12 is above 25000, the rebate is TxtFld12 less (TxtFld11 -
                        ' 700000), so income 720000 with 27000 gives a rebate of 7000 and leaves
                        ' 20000. At 25000 or less the whole amount is rebated.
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
                                TxtRebate.Text = "12500"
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
                'NOTE PAN NOT AVL
                TxtRebate.Text = "0"
                txtAftRebate.Text = TxtFld12.Text
            End If
        ElseIf gCurrentFinyear >= 2019 Then
            ' For 2019 to 2022 one rule covers both regimes: TxtFld12 capped at 12500 when
            ' TxtFld11 is at most 500000.
            If SalaryObject.PanFur = False Then
                If Val(PANFound) = Val("1") Or Val(PANFound) = Val("0") Then
                    If Val(TxtFld11.Text) <= 500000 Then
                        If Val(TxtFld12.Text) > 12500 Then
                            TxtRebate.Text = "12500"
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
                'NOTE PAN NOT AVL
                TxtRebate.Text = "0"
                txtAftRebate.Text = TxtFld12.Text
            End If

        ElseIf gCurrentFinyear = 2017 Or gCurrentFinyear = 2018 Then
            ' For 2017 and 2018 the cap is 2500, for income up to 350000.
            If SalaryObject.PanFur = False Then
                If Val(PANFound) = Val("1") Or Val(PANFound) = Val("0") Then
                    If Val(TxtFld11.Text) <= 350000 Then
                        If Val(TxtFld12.Text) > 2500 Then
                            TxtRebate.Text = "2500"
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
                'NOTE PAN NOT AVL
                TxtRebate.Text = "0"
                txtAftRebate.Text = TxtFld12.Text
            End If
        ElseIf gCurrentFinyear = 2016 Then
            ' For 2016 the cap is 5000, for income up to 500000.
            If SalaryObject.PanFur = False Then
                If Val(PANFound) = Val("1") Or Val(PANFound) = Val("0") Then
                    If Val(TxtFld11.Text) <= 500000 Then
                        If Val(TxtFld12.Text) > 5000 Then
                            TxtRebate.Text = "5000"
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
                'NOTE PAN NOT AVL
                TxtRebate.Text = "0"
                txtAftRebate.Text = TxtFld12.Text
            End If
        ElseIf gCurrentFinyear = 2013 Or gCurrentFinyear = 2014 Or gCurrentFinyear = 2015 Then
            ' For 2013 to 2015 the cap is 2000, for income up to 500000. Years before 2013 match
            ' no branch, so TxtRebate and txtAftRebate keep whatever text they already hold.
            If SalaryObject.PanFur = False Then
                If Val(PANFound) = Val("1") Or Val(PANFound) = Val("0") Then
                    If Val(TxtFld11.Text) <= 500000 Then
                        If Val(TxtFld12.Text) > 2000 Then
                            TxtRebate.Text = "2000"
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
                'NOTE PAN NOT AVL
                TxtRebate.Text = "0"
                txtAftRebate.Text = TxtFld12.Text
            End If
        End If
        ' With roundoffsalflag set, four boxes are first rounded to whole numbers in place.
        ' TxtEcess and TxtSHEC are rounded only inside the sum.
        If roundoffsalflag = True Then
            ' Math.Round without a MidpointRounding argument rounds halves to even, so 2.5 becomes
            ' 2. The sum below rounds halves away from zero. Val reads an empty box as 0.
            TxtFld12.Text = Math.Round(Val(TxtFld12.Text), 0)
            TxtRebate.Text = Math.Round(Val(TxtRebate.Text), 0)
            txtAftRebate.Text = Math.Round(Val(txtAftRebate.Text), 0)
            TxtSurcharge.Text = Math.Round(Val(TxtSurcharge.Text), 0)

            ' TxtFld13III is subtracted without rounding. For example, 20000 after rebate, no
            ' surcharge, 800 cess, no SHEC and 5000 in TxtFld13III give 15800.
            TmpDeduction = Math.Round(Val(txtAftRebate.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSurcharge.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSHEC.Text), 0, MidpointRounding.AwayFromZero) - Val(TxtFld13III.Text)

        Else
            ' Without rounding, the same sum is formatted to two decimals.
            TmpDeduction = Format(Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text), "0.00")

        End If
        TxtFld17.Text = TmpDeduction
        ' TxtFld17 is already written when the net amount is passed here. TxtFld16 below reads the
        ' boxes after this call returns.
        CalTax20PANNOTAVBL(TmpDeduction)
        ' TxtFld16 is built differently from TxtFld17. It takes TxtFld12 minus TxtRebate rather
        ' than txtAftRebate, leaves out TxtSHEC and TxtFld13III, and is not rounded here. For
        ' example, 27000 + 0 + 800 - 7000 gives 20800.
        TotalTax = Val(TxtFld12.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) - Val(TxtRebate.Text)
        TxtFld16.Text = TotalTax
        'After Validation data stote in Object  
        SalaryObject.fld1a = Val(TxtFld1a.Text)
        SalaryObject.fld1b = 0
        SalaryObject.fld1c = 0
        SalaryObject.fld2 = 0
        SalaryObject.fld4b = 0
        SalaryObject.fld4c = Val(TxtFld4c.Text)
        SalaryObject.fld6 = Val(TxtFld6.Text)
        SalaryObject.fld337A = Val(TxtFld337A.Text)
        SalaryObject.fld7 = Val(TxtFld7.Text)
        SalaryObject.fld8 = Val(TxtFld8.Text)
        SalaryObject.fld10 = Val(TxtFld10.Text)
        SalaryObject.fld11 = Val(TxtFld11.Text)
        ' fld12 receives the after-rebate amount rather than TxtFld12 itself; the rebate is kept
        ' separately in Rebate87A.
        SalaryObject.fld12 = Val(txtAftRebate.Text)
        SalaryObject.surcharge = Val(TxtSurcharge.Text)
        SalaryObject.Ecess = Val(TxtEcess.Text)
        SalaryObject.SHEC = Val(TxtSHEC.Text)
        SalaryObject.fld13III = Val(TxtFld13III.Text)
        SalaryObject.fld16 = Val(TxtFld16.Text)
        SalaryObject.CapVI = Val(TxtFld9I.Text)
        SalaryObject.OTH = Val(TxtFld9II.Text)
        SalaryObject.fld17 = Val(TxtFld17.Text)
        SalaryObject.Rebate87A = Val(TxtRebate.Text)
        SalaryObject.PrvEmpAmt = 0
        SalaryObject.TotTaxDed = 0
        SalaryObject.PrvTaxDed = 0
        ' Index 1 stores False and any other index stores True. The regime flag follows the same
        ' mapping and is refreshed only for years after 2019. These stored flags drive the
        ' standard-deduction and rebate branches on the next pass.
        SalaryObject.PanFur = IIf(CmbYesNo.SelectedIndex = 1, False, True)
        If gCurrentFinyear > 2019 Then SalaryObject.regime115BAC = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, False, True)
        SalaryObject.IsStandardDeduction = ChkStandarddeduction.Checked
        SalaryObject.HPIncome = 0
        SalaryObject.OtherSource1922B = Val(txtOtherSource1922B.Text)
        ' Runs last, once SalaryObject holds every recalculated figure.
        UpdateTDSDetails()
    End Sub


End Class
