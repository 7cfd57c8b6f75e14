' Recomputes the tax figures on the pension form. It asks ObjPensionRevised to recalculate salary
' details and reads the pre-rebate tax back into TxtFld12. It then picks a rebate rule from
' gCurrentFinyear, regime115BAC and the deductee's RecState in DeducteeMaster. The rebate and the
' after-rebate amount are combined with surcharge, cess and TxtFld13III into the payable figure in
' TxtFld15. Finally the form values are copied back into ObjPensionRevised, the regime combos are
' synced and TaxCalNewRegime2020 runs. Option Compare Text makes string "=" case-insensitive,
' including the RecState tests.
Option Compare Text
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Telerik.WinControls.UI
Imports QUAMEFEN.GenralCls
Imports QUAMEFEN.modCommon
Imports DigitalSignature
Imports DataAccessLayer

Partial Public Class FrmPensionDetails2021Revised


    ''' <summary>
    ''' Returns True only when every step through TaxCalNewRegime2020 finishes; any exception is
    ''' caught, clears pauseUpdate and yields False without being rethrown.
    ''' </summary>
    Public Function UpdateTDSDetails() As Boolean
        Dim TotalPaidTax As String = ""
        Try
            ' Presetting the result means any throw before the final assignment leaves the
            ' function returning False.
            UpdateTDSDetails = False

            ' calculateSalaryDetails has to run first, because TxtFld12, surcharge, Ecess and SHEC
            ' are all read from ObjPensionRevised after it, with roundoffsalflag and RecState as
            ' its inputs.
            ObjPensionRevised.calculateSalaryDetails(roundoffsalflag, RecState)
            ' pauseUpdate stays True while the rebate and tax boxes are rewritten and is cleared
            ' once TxtSHEC is filled; the Catch clears it as well, so a failure never leaves it
            ' set.
            pauseUpdate = True
            TxtFld12.Text = ObjPensionRevised.fld12
            ' Year tests run from newest down, so each ">=" test only catches years the earlier
            ' tests missed; 2021, for instance, falls through to the ">= 2019" branch, and years
            ' below 2013 land in the final Else with no rebate.
            If gCurrentFinyear >= 2025 Then
                ' PanFur is read here before this method refreshes it from CmbYesNo near the end,
                ' so it reflects the object's state on entry; when it is True no rebate is given.
                If Not ObjPensionRevised.PanFur Then
                    ' Unlike the older years, this branch accepts RecState 0 as well as 1,
                    ' comparing numerically through Val; any other value gives zero rebate.
                    Dim recstat = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & My.Settings.gCurrentOrgID & "' AND DeducteeID = '" & My.Settings.G_DeducteeID & "'")
                    If Val(recstat) = Val("1") Or Val(recstat) = Val("0") Then
                        If ObjPensionRevised.regime115BAC = True Then
                            ' With income up to 1200000, tax up to 60000 is rebated in full,
                            ' leaving 0 payable.
                            If Val(TxtFld11.Text) <= 1200000 Then
                                ' For income at or below 1200000 the subtraction adds the
                                ' shortfall from 1200000, so the rebate is at least the tax; for
                                ' example, income 1200000 and tax 65000 give rebate 65000 and 0
                                ' payable.
                                If Val(TxtFld12.Text) > 60000 Then
                                    TxtRebate.Text = Val(TxtFld12.Text) - ((Val(TxtFld11.Text) - 1200000))
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                If Val(TxtRebate.Text) < 0 Then
                                    TxtRebate.Text = "0"
                                End If

                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else
                                If Val(TxtFld12.Text) > 60000 Then
                                    TxtRebate.Text = Val(TxtFld12.Text) - ((Val(TxtFld11.Text) - 1200000))
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text) - ((Val(TxtFld11.Text) - 1200000))

                                End If
                                If Val(TxtRebate.Text) < 0 Then
                                    TxtRebate.Text = "0"
                                End If

                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            End If
                        Else
                            ' In the old regime, income up to 500000 gets a rebate equal to the
                            ' tax but capped at 12500, so tax 13000 leaves 500; above 500000 no
                            ' rebate applies.
                            If ObjPensionRevised.regime115BAC = False Then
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
                        End If

                        ' These final floors for the 2025 path run whichever regime arm was taken,
                        ' so neither box shows a negative amount.
                        If Val(TxtRebate.Text) < 0 Then
                            TxtRebate.Text = "0"
                        End If
                        If Val(txtAftRebate.Text) < 0 Then
                            txtAftRebate.Text = "0"
                        End If
                    Else
                        ' A RecState other than 0 or 1 carries the full TxtFld12 tax over
                        ' unchanged.
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            ElseIf gCurrentFinyear >= 2024 Then
                ' From here down RecState must equal the string "1" exactly; any other value,
                ' including "0", gives zero rebate.
                Dim recstat = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & My.Settings.gCurrentOrgID & "' AND DeducteeID = '" & My.Settings.G_DeducteeID & "'")
                If (recstat) = "1" Then
                    If ObjPensionRevised.regime115BAC = True Then
                        ' Income up to 700000 gets tax up to 25000 fully rebated. From 700001 to
                        ' 722220 the rebate is the tax minus the excess over 700000, so income
                        ' 710000 and tax 26000 give rebate 16000 and 10000 payable. Above 722220
                        ' nothing is rebated.
                        If Val(TxtFld11.Text) <= 700000 Then
                            If Val(TxtFld12.Text) > 25000 Then
                                TxtRebate.Text = Val(TxtFld12.Text) - ((Val(TxtFld11.Text) - 700000))
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If

                            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                        ElseIf Val(TxtFld11.Text) <= 722220 Then
                            If Val(TxtFld12.Text) > 25000 Then
                                TxtRebate.Text = Val(TxtFld12.Text) - ((Val(TxtFld11.Text) - 700000))
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text) - ((Val(TxtFld11.Text) - 700000))

                            End If

                            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    ElseIf ObjPensionRevised.regime115BAC = False Then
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
            ElseIf gCurrentFinyear >= 2023 Then
                Dim recstat = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & My.Settings.gCurrentOrgID & "' AND DeducteeID = '" & My.Settings.G_DeducteeID & "'")
                If (recstat) = "1" Then
                    ' Under regime115BAC, income up to 727770 uses the 700000 formula; the old
                    ' regime caps the rebate at 12500 up to 500000. The IIf floors the remaining tax at 0.
                    If ObjPensionRevised.regime115BAC = True And Val(TxtFld11.Text) <= 727770 Then
                        ' For example, income 720000 and tax 26000 give rebate 26000 - 20000 =
                        ' 6000, leaving 20000 payable.
                        If Val(TxtFld12.Text) > 25000 Then
                            TxtRebate.Text = Val(TxtFld12.Text) - ((Val(TxtFld11.Text) - 700000))
                        Else
                            TxtRebate.Text = Val(TxtFld12.Text)
                        End If

                        txtAftRebate.Text = Convert.ToString(IIf((Val(TxtFld12.Text) - Val(TxtRebate.Text)) < 0, 0, (Val(TxtFld12.Text) - Val(TxtRebate.Text))))
                    ElseIf ObjPensionRevised.regime115BAC = False And Val(TxtFld11.Text) <= 500000 Then
                        If Val(TxtFld12.Text) > 12500 Then
                            TxtRebate.Text = "12500"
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
            ElseIf gCurrentFinyear >= 2019 Then   'Out side 87A but limit under 87A 500000
                Dim recstat = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & My.Settings.gCurrentOrgID & "' AND DeducteeID = '" & My.Settings.G_DeducteeID & "'")
                If (recstat) = "1" Then
                    If Val(TxtFld11.Text) <= 500000 Then
                        If Val(TxtFld12.Text) > 12500 Then
                            TxtRebate.Text = "12500"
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
            ElseIf gCurrentFinyear = 2018 Or gCurrentFinyear = 2017 Then
                Dim recstat = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & My.Settings.gCurrentOrgID & "' AND DeducteeID = '" & My.Settings.G_DeducteeID & "'")
                If (recstat) = "1" Then
                    ' For 2017 and 2018 the income limit is 350000 and the rebate cap 2500, so tax
                    ' 3000 leaves 500 payable.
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
                Dim recstat = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & My.Settings.gCurrentOrgID & "' AND DeducteeID = '" & My.Settings.G_DeducteeID & "'")
                If (recstat) = "1" Then
                    ' For 2016 the limit is 500000 and the cap 5000.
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
            ElseIf (gCurrentFinyear = 2013 Or gCurrentFinyear = 2014 Or gCurrentFinyear = 2015) Then
                Dim recstat = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & My.Settings.gCurrentOrgID & "' AND DeducteeID = '" & My.Settings.G_DeducteeID & "'")
                If (recstat) = "1" Then
                    ' For 2013 to 2015 the limit is 500000 and the cap 2000, so tax 1500 is
                    ' rebated fully and 0 is payable.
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
                TxtRebate.Text = "0"
                txtAftRebate.Text = TxtFld12.Text
            End If

            ' These come straight from the recalculated object rather than from the after-rebate
            ' amount, so the rebate reduces only the base tax part of the total.
            TxtSurcharge.Text = ObjPensionRevised.surcharge
            TxtEcess.Text = ObjPensionRevised.Ecess
            TxtSHEC.Text = ObjPensionRevised.SHEC
            pauseUpdate = False
            ' roundoffsalflag chooses between Math.Round to a whole number, which by default
            ' rounds midpoints to even (8900.5 becomes 8900), and a two-decimal string. For
            ' example, after-rebate 10000, cess 400 and TxtFld13III 1500 give 8900 or "8900.00"; a
            ' negative result is kept as computed.
            If roundoffsalflag = True Then
                TotalPaidTax = Math.Round((Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text)) - Val(TxtFld13III.Text), 0)
            Else
                TotalPaidTax = Format((Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text)) - Val(TxtFld13III.Text), "0.00")
            End If
            TxtFld15.Text = TotalPaidTax

            ' Receives the same string that was just shown in TxtFld15.
            CalTax20PANNOTAVBL(TotalPaidTax)

            ' Copies the form back into the object. fld12 now takes the after-rebate amount,
            ' replacing the pre-rebate tax read from it at the start, and Rebate87A stores the
            ' rebate. fld337A passes through NonNegativeValue first.
            ObjPensionRevised.fld1a = Val(TxtFld1a.Text)
            ObjPensionRevised.fld4c = Val(TxtFld4c.Text)
            ObjPensionRevised.fld6 = Val(TxtFld6.Text)
            ObjPensionRevised.fld337A = Val(NonNegativeValue(TxtFld337A.Text))
            ObjPensionRevised.fld7 = Val(TxtFld7.Text)
            ObjPensionRevised.fld8 = Val(TxtFld8.Text)
            ObjPensionRevised.fld10 = Val(TxtFld10.Text)
            ObjPensionRevised.fld11 = Val(TxtFld11.Text)
            ObjPensionRevised.fld12 = Val(txtAftRebate.Text)
            ObjPensionRevised.surcharge = Val(TxtSurcharge.Text)
            ObjPensionRevised.Ecess = Val(TxtEcess.Text)
            ObjPensionRevised.SHEC = Val(TxtSHEC.Text)
            ObjPensionRevised.fld13III = Val(TxtFld13III.Text)
            ObjPensionRevised.fld15 = Val(TxtFld15.Text)
            ObjPensionRevised.fld16 = Val(TxtFld16.Text)
            ObjPensionRevised.Rebate87A = Val(TxtRebate.Text)
            ' CmbYesNo index 1 sets PanFur False; any other index, including -1 when nothing is
            ' selected, sets it True.
            ObjPensionRevised.PanFur = IIf(CmbYesNo.SelectedIndex = 1, False, True)

            ' Both combos end up at the same index, but what that index means flips by year: from
            ' 2023 index 1 means regime115BAC is True, while for 2020 to 2022 index 0 does. Years
            ' before 2020 leave both combos untouched.
            If gCurrentFinyear >= 2023 Then
                CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjPensionRevised.regime115BAC = False, 0, 1)
                CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjPensionRevised.regime115BAC = True, 1, 0)
            ElseIf gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjPensionRevised.regime115BAC = False, 1, 0)
                CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjPensionRevised.regime115BAC = True, 0, 1)
            End If
            ' Enabled is set only after both combos hold their new index.
            timerRezemeChanged.Enabled = True
            ObjPensionRevised.IsStandardDeduction = ChkStandarddeduction.Checked
            ObjPensionRevised.OtherSource1922B = Val(txtOtherSource1922B.Text)

            ' TaxCalNewRegime2020 runs last, once the object holds the refreshed fields, the
            ' standard-deduction flag and OtherSource1922B.
            TaxCalNewRegime2020()
            UpdateTDSDetails = True
        Catch ex As Exception
            pauseUpdate = False
            UpdateTDSDetails = False
        End Try

    End Function

End Class
