' Recomputes the tax lines on the salary form. UpdateTDSDetails refreshes SalaryObject, shows its
' tax in TxtFld12 and reads the deductee's RecState from DeducteeMaster. It then picks a rebate
' rule by gCurrentFinyear, writes TxtRebate and txtAftRebate, and builds the total in TxtFld15.
' The form flags fetchingdata, roundoffsalflag and pauseUpdate steer each step, and a gender
' change reruns the whole calculation. The remaining members attach ConMenu to the amount boxes,
' fill the tax-deposit boxes, copy field 17 into SalaryObject and pass key presses through
' DecimalValidsal.
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Imports System.Math
Partial Public Class FrmSalaryDetails2024
    Inherits RadForm

    ''' <summary>
    ''' Returns True only if every step through the TxtFld15 assignment completes; any exception is
    ''' caught and the function returns False.
    ''' </summary>
    Public Function UpdateTDSDetails() As Boolean
        Dim StrToAftRebate As String = ""
        Try
            ' The False set here is what callers get if an exception occurs before the final
            ' assignment.
            UpdateTDSDetails = False

            ' SalaryObject is recalculated only when data is not being fetched; during a fetch the
            ' values already in SalaryObject are displayed as they are.
            If fetchingdata = False Then
                SalaryObject.calculateSalaryDetails(roundoffsalflag, RecState)
            End If

            ' The flag stays True while the boxes below are rewritten and is reset both after the
            ' rebate step and in the Catch block, so a failure part way through does not leave it
            ' set.
            pauseUpdate = True

            ' Outside a fetch TxtFld12 shows fld12 alone; during a fetch it shows fld12 plus
            ' Rebate87A.
            If fetchingdata = False Then
                TxtFld12.Text = SalaryObject.fld12
            Else

                TxtFld12.Text = SalaryObject.fld12 + SalaryObject.Rebate87A
            End If
            If roundoffsalflag = True Then
                ' Halves are rounded away from zero (2.5 becomes 3), as in the total below.
                TxtFld12.Text = Math.Round(CDbl(TxtFld12.Text), 0, MidpointRounding.AwayFromZero)
            End If
            '5d. Rebate under section 87A.
            '5e. Balance of tax payable (including deferred tax) (5c-5d)

            Dim OpRegime As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "' AND DeducteeID = '" & Replace(CStr(My.Settings.G_DeducteeID), "'", "''") & "'")

            ' The year tests run from newest to oldest, so only the first matching branch runs:
            ' 2025 on, 2024, 2023, 2019 to 2022, 2017 to 2018, 2016, then 2013 to 2015. For any
            ' other year neither TxtRebate nor txtAftRebate is written here, so both keep their
            ' earlier text.
            If gCurrentFinyear >= 2025 Then

                ' When PanFur is True, no rebate is given in this year range and the whole tax
                ' carries into txtAftRebate.
                If SalaryObject.PanFur = False Then
                    ' A rebate is considered only when the RecState read from DeducteeMaster is 1
                    ' or 0; any other value gives a zero rebate.
                    If Val(OpRegime) = Val("1") Or Val(OpRegime) = Val("0") Then
                        ' With regime115BAC set, the rebate is computed from the income in
                        ' TxtFld11 against 1200000; otherwise the 500000 limit with a 12500 cap
                        ' applies.
                        If SalaryObject.regime115BAC = True Then
                            If Val(TxtFld11.Text) <= 1200000 Then
                                ' Above 60000 of tax, the rebate is the tax minus the income below
                                ' or above 1200000. Income of 1200000 with tax of 65000 gives a
                                ' rebate of 65000 and nothing payable.
                                If Val(TxtFld12.Text) > 60000 Then
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 1200000)
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                If Val(TxtRebate.Text) < 0 Then
                                    TxtRebate.Text = "0"
                                End If
                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else
                                ' For income over 1200000 both arms give tax minus the excess.
                                ' Income of 1210000 and tax of 70000 give a rebate of 60000, so
                                ' 10000 remains payable. A large excess makes this negative, and
                                ' the next check then zeroes it.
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
                        Else
                            ' With income up to 500000 the rebate is the tax, capped at 12500; a
                            ' tax of 15000 leaves 2500 payable.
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
                        ' These checks apply to both regimes in this year range and keep both
                        ' boxes from showing a negative amount.
                        If Val(TxtRebate.Text) < 0 Then
                            TxtRebate.Text = "0"
                        End If
                        If Val(txtAftRebate.Text) < 0 Then
                            txtAftRebate.Text = "0"
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            ElseIf gCurrentFinyear >= 2024 Then
                '2023-2024
                If (Val(OpRegime) = Val("1") Or Val(OpRegime) = Val("0")) Then
                    If SalaryObject.regime115BAC = True Then
                        ' With income up to 700000 and tax above 25000, the rebate is the tax plus
                        ' the income shortfall below 700000; the same formula is used from 700000
                        ' to 722220. Income of 710000 with tax of 26000 gives a rebate of 16000
                        ' and 10000 payable.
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
                        ' This is the same 500000 limit and 12500 cap used in the 2025 range.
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

                If (Val(OpRegime) = Val("1") Or Val(OpRegime) = Val("0")) Then
                    If SalaryObject.regime115BAC = True Then
                        ' A single limit of 727770 covers the range. Income of 720000 with tax of
                        ' 26000 gives a rebate of 6000 and 20000 payable.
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
            ElseIf gCurrentFinyear >= 2019 Then

                If (Val(OpRegime) = Val("1") Or Val(OpRegime) = Val("0")) Then
                    ' From 2019 to 2022 there is no regime test: income up to 500000 gets the tax
                    ' as rebate, up to 12500.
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
            ElseIf gCurrentFinyear = 2017 Or gCurrentFinyear = 2018 Then
                If (Val(OpRegime) = Val("1") Or Val(OpRegime) = Val("0")) Then
                    ' For 2017 and 2018 the income limit is 350000 and the cap is 2500.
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
            ElseIf gCurrentFinyear = 2016 Then
                If (Val(OpRegime) = Val("1") Or Val(OpRegime) = Val("0")) Then
                    ' For 2016 the income limit is 500000 and the cap is 5000.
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
            ElseIf gCurrentFinyear = 2013 Or gCurrentFinyear = 2014 Or gCurrentFinyear = 2015 Then
                If (Val(OpRegime) = Val("1") Or Val(OpRegime) = Val("0")) Then
                    ' For 2013 to 2015 the income limit is 500000 and the cap is 2000.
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
            End If

            ' This call receives the unrounded SalaryObject.fld12, not the possibly rounded text
            ' in TxtFld12, and runs before TxtSurcharge, TxtEcess and TxtSHEC are read for the
            ' total.
            CalTax20PANNOTAVBL(SalaryObject.fld12)


            pauseUpdate = False
            If roundoffsalflag = True Then
                ' Each component is rounded on its own before summing, and TxtFld13III is
                ' subtracted unrounded. After-rebate 10000.4 and cess 400.5 with nothing else give
                ' 10000 + 401 = 10401.
                StrToAftRebate = Math.Round(Val(txtAftRebate.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSurcharge.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSHEC.Text), 0, MidpointRounding.AwayFromZero) - Val(TxtFld13III.Text)
            Else
                ' Without rounding, the same sum is kept to two decimals, so 10000.4 and 400.5
                ' give 10400.90.
                StrToAftRebate = Format(Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text), "0.00")
            End If
            TxtFld15.Text = StrToAftRebate
            UpdateTDSDetails = True
        Catch ex As Exception
            pauseUpdate = False
            UpdateTDSDetails = False
        End Try
    End Function
    ''' <summary>
    ''' The selected index is stored as the gender, and the tax is recalculated only when the change
    ''' did not come from loading data.
    ''' </summary>
    Private Sub CmbGender_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbGender.SelectedIndexChanged
        SalaryObject.gender = CmbGender.SelectedIndex
        If fetchingdata = False Then
            UpdateTDSDetails()
        End If
    End Sub
    ''' <summary>
    ''' Assigns the one shared ConMenu as the ContextMenu of each listed amount box; boxes not
    ''' listed keep their own menu.
    ''' </summary>
    Public Sub DisableRightClick()
        TxtFld1a.ContextMenu = ConMenu
        TxtFld1b.ContextMenu = ConMenu
        TxtFld1c.ContextMenu = ConMenu
        TxtFld2.ContextMenu = ConMenu
        TxtFld4b.ContextMenu = ConMenu
        TxtFld4c.ContextMenu = ConMenu
        TxtFld6.ContextMenu = ConMenu
        TxtFld7.ContextMenu = ConMenu
        TxtFld8.ContextMenu = ConMenu
        TxtFld10.ContextMenu = ConMenu
        TxtFld11.ContextMenu = ConMenu
        TxtFld12.ContextMenu = ConMenu
        TxtSurcharge.ContextMenu = ConMenu
        TxtEcess.ContextMenu = ConMenu
        TxtSHEC.ContextMenu = ConMenu
        TxtFld13III.ContextMenu = ConMenu
        TxtFld15.ContextMenu = ConMenu
        TxtFld16.ContextMenu = ConMenu
    End Sub
    ''' <summary>
    ''' The deposit from SalaryObject.getTaxDeposit(False) goes into txtFld16Edit. The whole-tax
    ''' figure then sums txtTaxDed, TxtFld16 and TxtFld388A to two decimals, and it reads TxtFld16,
    ''' not the box just written.
    ''' </summary>
    Public Sub CalcTaxDeposit()
        Dim lTaxDeducted As Double = SalaryObject.getTaxDeposit(False)

        txtFld16Edit.Text = lTaxDeducted
        txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text) + Val(TxtFld388A.Text), "0.00")
    End Sub
    ''' <summary>
    ''' This handler has no Handles clause, so the declaration alone does not attach it to any
    ''' event.
    ''' </summary>
    Private Sub TxtFld17_TextChanged(sender As Object, e As EventArgs)
        ' Val keeps only the leading numeric part of the text, so "12a" stores 12 and text with no
        ' leading digits stores 0.
        SalaryObject.fld17 = Val(TxtFld17.Text)
    End Sub

    ''' <summary>
    ''' Each key press in the edit box goes to DecimalValidsal along with the sender and the event
    ''' arguments.
    ''' </summary>
    Private Sub txtFld16Edit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFld16Edit.KeyPress
        DecimalValidsal(sender, e)
    End Sub
End Class
