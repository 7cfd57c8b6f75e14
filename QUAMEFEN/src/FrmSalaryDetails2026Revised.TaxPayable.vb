' Recomputes the tax figures on the revised salary form. ObjSalaryRevised first works out the
' salary details and its pre-rebate tax. UpdateTDSDetails then derives a rebate and a post-rebate
' tax from thresholds that depend on the financial year, using the deductee's RecState from
' DeducteeMaster, the PanFur flag and the regime115BAC choice. The result is combined with
' surcharge and cess into a net tax and balance figures, every box value is written back into
' ObjSalaryRevised, and TaxCalNewRegime2020 runs last on that updated object. Option Compare Text
' makes the RecState string comparisons here case-insensitive.
Option Compare Text

Imports System.Data.OleDb

Imports DataAccessLayer

Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Returns True only when every step, including TaxCalNewRegime2020, completes without an
    ''' exception; the form's text boxes are both the working storage and the source for the values
    ''' pushed back into ObjSalaryRevised.
    ''' </summary>
    Public Function UpdateTDSDetails() As Boolean
        ' Despite its name, this ends up holding the net tax as text, which is shown in TxtFld15
        ' and passed to CalTax20PANNOTAVBL.
        Dim gErrMessage As String = ""

        Try
            Call GetDeducteeData(empid)

            ' Starts as False so that any early exit through the Catch reports failure.
            UpdateTDSDetails = False

            ' Must run before TxtFld12 is filled, because everything below reads the pre-rebate
            ' tax from that box, not from the object.
            ObjSalaryRevised.calculateSalaryDetails(modCommon.roundoffsalflag, RecState)


            ' Held True while the rebate boxes are rewritten; it is reset after the Select and
            ' also in the Catch, so an exception does not leave it set.
            pauseUpdate = True



            TxtFld12.Text = ObjSalaryRevised.fld12


            ' The quotes in the organisation and deductee IDs are doubled before being
            ' concatenated into the SQL text; the result is compared as a number for 2023 onward
            ' and as a string for earlier years.
            Dim RecStateFur As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster " &
    "Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")

            ' Cases are tried in order, so "Is >= 2025" takes every later year, "Is >= 2024" only
            ' 2024, "Is >= 2023" only 2023 and "Is >= 2019" 2019 to 2022; a year below 2013
            ' matches nothing and leaves both rebate boxes unchanged.
            Select Case gCurrentFinyear
                Case Is >= 2025

                    ' A rebate is considered only when PanFur is False and RecState is 0 or 1;
                    ' every other combination sets the rebate to 0 and copies the tax unchanged.
                    If ObjSalaryRevised.PanFur = False Then
                        If Val(RecStateFur) = Val("1") Or Val(RecStateFur) = Val("0") Then

                            If ObjSalaryRevised.regime115BAC = True Then

                                ' Example: with TxtFld11 at 1,150,000 and a tax of 57,500 (not
                                ' above 60,000), the whole 57,500 is the rebate and the
                                ' post-rebate tax is 0.
                                If Val(TxtFld11.Text) <= 1200000 Then

                                    If Val(TxtFld12.Text) > 60000 Then
                                        ' Above 60,000 the rebate is the tax less the income over
                                        ' 1,200,000; at or under the limit that excess is 0 or
                                        ' negative, so the rebate is at least the tax itself.
                                        TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 1200000)
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If

                                    If Val(TxtRebate.Text) < 0 Then
                                        TxtRebate.Text = "0"
                                    End If

                                    txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))

                                Else

                                    ' Example above the limit: TxtFld11 at 1,210,000 and a tax of
                                    ' 64,000 give a rebate of 64,000 − 10,000 = 54,000, leaving
                                    ' 10,000; at 1,500,000 with a tax of 100,000 the rebate of
                                    ' −200,000 is clamped to 0.
                                    If Val(TxtFld12.Text) > 60000 Then
                                        TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 1200000)
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 1200000)
                                    End If

                                    If Val(TxtRebate.Text) < 0 Then
                                        TxtRebate.Text = "0"
                                    End If

                                    txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))

                                End If

                            ElseIf ObjSalaryRevised.regime115BAC = False Then

                                ' Under the other regime, income up to 500,000 gets a rebate equal
                                ' to the tax, capped at 12,500; above that, no rebate.
                                If Val(TxtFld11.Text) <= 500000 Then

                                    If Val(TxtFld12.Text) > 12500 Then
                                        TxtRebate.Text = "12500"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If

                                    If Val(TxtRebate.Text) < 0 Then
                                        TxtRebate.Text = "0"
                                    End If

                                    txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))

                                Else

                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = TxtFld12.Text

                                End If

                            End If

                            ' These final clamps apply to both regime branches of the 2025-onward
                            ' case only.
                            If Val(TxtRebate.Text) < 0 Then TxtRebate.Text = "0"
                            If Val(txtAftRebate.Text) < 0 Then txtAftRebate.Text = "0"

                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = Me.TxtFld12.Text
                        End If
                    Else

                        TxtRebate.Text = "0"
                        txtAftRebate.Text = Me.TxtFld12.Text

                    End If

                Case Is >= 2024

                    If ObjSalaryRevised.PanFur = False Then

                        If Val(RecStateFur) = Val("1") Or Val(RecStateFur) = Val("0") Then

                            If ObjSalaryRevised.regime115BAC = True Then

                                ' For 2024 under regime115BAC, income up to 700,000 gets at least
                                ' the full tax as its rebate. Between 700,001 and 722,220 the
                                ' rebate is the tax less the income over 700,000; for example,
                                ' 710,000 with a tax of 20,000 gives 20,000 − 10,000 = 10,000
                                ' rebate and 10,000 tax. Above 722,220 there is no rebate.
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
                                    txtAftRebate.Text = Me.TxtFld12.Text

                                End If

                            ElseIf ObjSalaryRevised.regime115BAC = False Then

                                If Val(TxtFld11.Text) <= 500000 Then

                                    If Val(TxtFld12.Text) > 12500 Then
                                        TxtRebate.Text = "12500"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If

                                    txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))

                                Else

                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = Me.TxtFld12.Text

                                End If

                            End If
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = Me.TxtFld12.Text
                        End If
                    Else

                        TxtRebate.Text = "0"
                        txtAftRebate.Text = Me.TxtFld12.Text

                    End If

                Case Is >= 2023

                    If ObjSalaryRevised.PanFur = False Then

                        If Val(RecStateFur) = Val("1") Or Val(RecStateFur) = Val("0") Then

                            If ObjSalaryRevised.regime115BAC = True Then

                                ' For 2023 a single limit of 727,770 is used. Example: income
                                ' 720,000 with a tax of 27,000 gives a rebate of 27,000 − 20,000 =
                                ' 7,000, leaving 20,000; a tax of 25,000 or less is rebated in
                                ' full.
                                If Val(TxtFld11.Text) <= 727770 Then

                                    If Val(TxtFld12.Text) > 25000 Then
                                        TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)

                                    End If

                                    txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))

                                Else

                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = Me.TxtFld12.Text

                                End If

                            ElseIf ObjSalaryRevised.regime115BAC = False Then

                                If Val(TxtFld11.Text) <= 500000 Then

                                    If Val(TxtFld12.Text) > 12500 Then
                                        TxtRebate.Text = "12500"
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text)
                                    End If

                                    txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                                Else

                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = Me.TxtFld12.Text

                                End If
                            End If
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = Me.TxtFld12.Text
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = Me.TxtFld12.Text
                    End If

                Case Is >= 2019

                    ' For 2019 to 2022 the RecState is read again, and only a value of "2" blocks
                    ' the rebate, so any other stored state qualifies.
                    Dim RecState1920 As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster " &
    "Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")

                    If RecState1920 <> "2" Then


                        ' Example: income 480,000 with a tax of 15,000 gives the 12,500 cap as the
                        ' rebate and 2,500 after it.
                        If Val(TxtFld11.Text) <= 500000 Then

                            If Val(TxtFld12.Text) > 12500 Then
                                TxtRebate.Text = "12500"
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If

                            ' The IIf keeps the post-rebate tax from going below zero.
                            txtAftRebate.Text = Convert.ToString(IIf(Val(Me.TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(Me.TxtFld12.Text) - Val(TxtRebate.Text)))
                        Else

                            TxtRebate.Text = "0"
                            txtAftRebate.Text = Me.TxtFld12.Text

                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = Me.TxtFld12.Text

                    End If

                Case 2017, 2018

                    Dim RecState1718 As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster " &
    "Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")

                    ' For 2017 and 2018 the thresholds are 350,000 of income and a 2,500 cap,
                    ' again blocked only by a RecState of "2".
                    If RecState1718 <> "2" Then


                        If Val(TxtFld11.Text) <= 350000 Then
                            If Val(TxtFld12.Text) > 2500 Then
                                TxtRebate.Text = "2500"

                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If

                            txtAftRebate.Text = Convert.ToString(IIf(Val(Me.TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(Me.TxtFld12.Text) - Val(TxtRebate.Text)))

                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = Me.TxtFld12.Text
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = Me.TxtFld12.Text

                    End If


                Case 2016
                    ' For 2016 the rebate needs a RecState of exactly "1", unlike later years that
                    ' exclude only "2"; the limits are 500,000 of income and a 5,000 cap.
                    If ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster " &
        "Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'") = "1" Then
                        If Val(TxtFld11.Text) <= 500000 Then
                            If Val(TxtFld12.Text) > 5000 Then
                                TxtRebate.Text = "5000"
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If

                            txtAftRebate.Text = Convert.ToString(IIf(Val(Me.TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(Me.TxtFld12.Text) - Val(TxtRebate.Text)))

                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = Me.TxtFld12.Text
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = Me.TxtFld12.Text
                    End If

                Case 2013, 2014, 2015
                    ' For 2013 to 2015 the same RecState "1" rule applies, with a 2,000 cap on
                    ' income up to 500,000.
                    If ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster " &
        "Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'") = "1" Then
                        If Val(TxtFld11.Text) <= 500000 Then
                            If Val(TxtFld12.Text) > 2000 Then
                                TxtRebate.Text = "2000"
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If

                            txtAftRebate.Text = Convert.ToString(IIf(Val(Me.TxtFld12.Text) - Val(TxtRebate.Text) < 0, 0, Val(Me.TxtFld12.Text) - Val(TxtRebate.Text)))

                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = Me.TxtFld12.Text
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = Me.TxtFld12.Text
                    End If


            End Select

            pauseUpdate = False
            ' A tax of zero after the rebate just worked out carries no education cess.
            If Val(txtAftRebate.Text) = 0 Then ObjSalaryRevised.Ecess = 0
            ' Surcharge, Ecess and SHEC come from the object as calculated earlier, except that
            ' Ecess may just have been zeroed.
            TxtSurcharge.Text = ObjSalaryRevised.surcharge
            TxtEcess.Text = ObjSalaryRevised.Ecess
            TxtSHEC.Text = ObjSalaryRevised.SHEC

            If roundoffsalflag = True Then
                ' Net tax is the post-rebate tax plus surcharge and both cesses, minus
                ' TxtFld13III. For example, 10,000 + 0 + 400 + 0 − 0 = 10,400. Math.Round with no
                ' mode rounds halves to the even whole number; without the flag the value keeps
                ' two decimals instead.
                gErrMessage = Math.Round(Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text), 0)
            Else
                gErrMessage = Format((Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) +
                                      Val(TxtSHEC.Text)) - Val(TxtFld13III.Text), "0.00")
            End If

            TxtFld15.Text = gErrMessage

            ' The sum is formatted to two decimals, then passed through NonNegativeValue and
            ' parsed again with Val before being stored back.
            txt337Total.Text = Format((Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text)), "0.00")
            txt337Total.Text = Convert.ToString(Val(NonNegativeValue(txt337Total.Text)))

            txtTotalSal.Text = Format((Val(txt337Total.Text) + Val(txtTaxSal.Text)), "0.00")


            ' Total tax already deducted combines txtTaxDed, TxtFld16 and TxtFld388A.
            txtWholeTax.Text = Format((Val(txtTaxDed.Text) + Val(TxtFld16.Text) + Val(TxtFld388A.Text)), "0.00")


            ' Balance is net tax less tax already deducted; for example, 10,400 − 9,000 = 1,400,
            ' and the result is negative when more was deducted than is due.
            TxtFld17.Text = Format((Val(TxtFld15.Text) - Val(txtWholeTax.Text)), "0.00")

            ' Receives the net tax as the text just built.
            Call CalTax20PANNOTAVBL(gErrMessage)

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
            ' fld12 now takes the post-rebate tax, replacing the pre-rebate value that was copied
            ' into TxtFld12 above.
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

            ' CmbYesNo index 1 maps to PanFur False and any other index to True; this flag gates
            ' the rebate on the next recalculation.
            ObjSalaryRevised.PanFur = IIf(CmbYesNo.SelectedIndex = 1, False, True)

            ' From 2023 on, both combos show index 1 when regime115BAC is True. For 2020 to 2022
            ' the mapping is reversed, with index 0 meaning True. Before 2020 neither combo is
            ' touched.
            If Not (gCurrentFinyear < 2023) Then
                CmbIsNewResimeYesNo.SelectedIndex = IIf(Not ObjSalaryRevised.regime115BAC, 0, 1)
                CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC, 1, 0)
            ElseIf gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                CmbIsNewResimeYesNo.SelectedIndex = IIf(Not ObjSalaryRevised.regime115BAC, 1, 0)
                CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC, 0, 1)
            End If

            ObjSalaryRevised.IsStandardDeduction = ChkStandarddeduction.Checked

            ObjSalaryRevised.HPIncome = Val(txtHPIncome.Text)
            ObjSalaryRevised.OtherSource1922B = Val(txtOtherSource1922B.Text)
            ObjSalaryRevised.Fld388A = Val(TxtFld388A.Text)

            ' Runs only after every field of ObjSalaryRevised has been refreshed, since it works
            ' on the updated object.
            Call TaxCalNewRegime2020()

            UpdateTDSDetails = True

        Catch ex As Exception
            ' Any exception is absorbed here: the flag is cleared and False is returned, and the
            ' boxes keep whatever partial values had been written.
            pauseUpdate = False
            UpdateTDSDetails = False
        End Try

    End Function

End Class
