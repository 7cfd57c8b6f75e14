' Shows the tax, rebate and net tax payable on the salary details form. UpdateTDSDetails asks
' SalaryObject to recalculate unless fetchingdata is set. It then writes the tax on total income
' into TxtFld12 and picks a rebate from the financial year, the tax regime and the deductee's
' RecState in DeducteeMaster. Finally it totals the net tax into TxtFld15. The shared flags
' fetchingdata and pauseUpdate decide when recalculation runs. A gender change feeds SalaryObject
' and reruns the update, and CalcTaxDeposit fills the deposit and whole-tax boxes.
Imports DataAccessLayer

Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

#Region "Procedures / Functions"
    ''' <summary>
    ''' Updates the TDS Details txt_box
    ''' </summary>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function UpdateTDSDetails() As Boolean
        ' Returns True only when every step through writing TxtFld15 finished; any exception on
        ' the way gives False.
        Dim bReturnValue As Boolean
        Dim StrNetSal As String = ""
        Try
            bReturnValue = False

            'do not call calculation if fetching data
            If fetchingdata = False Then
                'Call the calculate salary details
                SalaryObject.calculateSalaryDetails(roundoffsalflag, RecState)
            End If

            ' pauseUpdate stays True while the boxes are rewritten and is cleared again after
            ' CalTax20PANNOTAVBL, or in the Catch block if anything throws.
            pauseUpdate = True
            ' When fetching saved data no recalculation runs, and the shown tax is fld12 plus
            ' Rebate87A, so the rebate below is worked out again from that sum.
            If fetchingdata = False Then
                TxtFld12.Text = CStr(SalaryObject.fld12)
            Else
                TxtFld12.Text = CStr(SalaryObject.fld12 + SalaryObject.Rebate87A)
            End If

            If roundoffsalflag Then
                ' Halves round away from zero (2.5 gives 3), the same as the net total below.
                TxtFld12.Text = Math.Round(CDbl(TxtFld12.Text), 0, MidpointRounding.AwayFromZero)
            End If

            ' Single quotes in each setting are doubled so the values stay inside the SQL string
            ' literals; the returned RecState decides below whether any rebate applies.
            Dim RecStateSal As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & CStr(My.Settings.gCurrentOrgID).Replace("'", "''") & "' AND DeducteeID = '" & CStr(My.Settings.G_DeducteeID).Replace("'", "''") & "'")
            ' Cases are tested top to bottom, so the open-ended ranges must stay in descending
            ' order; otherwise Is >= 2019 would also catch 2025 and later.
            Select Case gCurrentFinyear
                Case Is >= 2025
                    ' When PanFur is True the rebate is 0 and the after-rebate tax equals
                    ' TxtFld12, whatever the regime.
                    If SalaryObject.PanFur = False Then
                        ' Only RecState values 1 and 0 get a rebate; any other value falls to the
                        ' Else branch with rebate 0.
                        If Val(RecStateSal) = Val("1") Or Val(RecStateSal) = Val("0") Then
                            ' Under the new regime with TxtFld11 up to 1,200,000 and tax up to
                            ' 60000, the rebate equals the tax, so txtAftRebate becomes 0.
                            If SalaryObject.regime115BAC = True Then
                                'go with new tax slab

                                If Val(TxtFld11.Text) <= 1200000.0 Then
                                    If Val(TxtFld12.Text) > 60000 Then
                                        TxtRebate.Text = CStr(Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 1200000.0))
                                    Else
                                        TxtRebate.Text = CStr(Val(TxtFld12.Text))
                                    End If
                                    If Val(TxtRebate.Text) < 0 Then
                                        TxtRebate.Text = "0"
                                    End If
                                    txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                                Else
                                    If Val(TxtFld12.Text) > 60000 Then
                                        TxtRebate.Text = CStr(Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 1200000.0))
                                    Else
                                        TxtRebate.Text = CStr(Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 1200000.0))
                                    End If
                                    If Val(TxtRebate.Text) < 0 Then
                                        TxtRebate.Text = "0"
                                    End If
                                    txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                                End If
                            ElseIf SalaryObject.regime115BAC = False Then
                                ' Old regime: rebate is the tax capped at 12500 when TxtFld11 is
                                ' up to 500000. Example: income 480000 and tax 13000 give rebate
                                ' 12500, leaving 500.
                                If Val(TxtFld11.Text) <= 500000.0 Then
                                    If Val(TxtFld12.Text) > 12500 Then
                                        TxtRebate.Text = "12500"
                                    Else
                                        TxtRebate.Text = CStr(Val(TxtFld12.Text))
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

                            ' Closing guard for this year range: neither box is left negative,
                            ' whichever regime branch ran.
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
                ' 2024: the new-regime limit is 700000, with a band up to 722220 where the tax
                ' left is the income over 700000. Example: income 710000 and tax 26000 give rebate
                ' 16000, leaving 10000. Above 722220 there is no rebate, and this range has no
                ' clamp to zero.
                Case Is >= 2024
                    If Val(RecStateSal) = Val("1") Or Val(RecStateSal) = Val("0") Then
                        If SalaryObject.regime115BAC = True Then
                            'go with new tax slab
                            If Val(TxtFld11.Text) <= 700000.0 Then
                                If Val(TxtFld12.Text) > 25000 Then
                                    TxtRebate.Text = CStr(Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000.0))
                                Else
                                    TxtRebate.Text = CStr(Val(TxtFld12.Text))
                                End If

                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))

                            ElseIf Val(TxtFld11.Text) <= 722220.0 Then

                                If Val(TxtFld12.Text) > 25000 Then
                                    TxtRebate.Text = CStr(Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000.0))
                                Else
                                    TxtRebate.Text = CStr(Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000.0))
                                End If

                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))

                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If

                        Else
                            ' Old regime in 2024 uses the same 500000 limit and 12500 cap as the
                            ' later years.
                            If SalaryObject.regime115BAC = False Then
                                If Val(TxtFld11.Text) <= 500000.0 Then
                                    If Val(TxtFld12.Text) > 12500 Then
                                        TxtRebate.Text = "12500"
                                    Else
                                        TxtRebate.Text = CStr(Val(TxtFld12.Text))
                                    End If

                                    txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                                Else
                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = TxtFld12.Text
                                End If

                            End If
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                ' 2023: one new-regime band up to 727770; with tax above 25000 the tax left is the
                ' income over 700000. Example: income 720000 and tax 27000 give rebate 7000,
                ' leaving 20000.
                Case Is >= 2023
                    If Val(RecStateSal) = Val("1") Or Val(RecStateSal) = Val("0") Then
                        If SalaryObject.regime115BAC = True Then
                            'go with new tax slab
                            If Val(TxtFld11.Text) <= 727770.0 Then
                                If Val(TxtFld12.Text) > 25000 Then
                                    TxtRebate.Text = CStr(Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000.0))
                                Else
                                    TxtRebate.Text = CStr(Val(TxtFld12.Text))
                                End If

                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))

                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If

                        Else
                            If SalaryObject.regime115BAC = False Then
                                If Val(TxtFld11.Text) <= 500000.0 Then
                                    If Val(TxtFld12.Text) > 12500 Then
                                        TxtRebate.Text = "12500"
                                    Else
                                        TxtRebate.Text = CStr(Val(TxtFld12.Text))
                                    End If

                                    txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))

                                Else
                                    TxtRebate.Text = "0"
                                    txtAftRebate.Text = TxtFld12.Text
                                End If

                            End If
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                ' Reached only for 2019 to 2022, since later years matched above: income up to
                ' 500000, rebate capped at 12500.
                Case Is >= 2019
                    If Val(RecStateSal) = Val("1") Or Val(RecStateSal) = Val("0") Then
                        If Val(TxtFld11.Text) <= 500000.0 Then
                            If Val(TxtFld12.Text) > 12500 Then
                                TxtRebate.Text = "12500"
                            Else
                                TxtRebate.Text = CStr(Val(TxtFld12.Text))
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
                ' 2017 and 2018 use a lower income limit of 350000 and a cap of 2500.
                Case 2017, 2018
                    If Val(RecStateSal) = Val("1") Or Val(RecStateSal) = Val("0") Then

                        If Val(TxtFld11.Text) <= 350000.0 Then
                            If Val(TxtFld12.Text) > 2500 Then
                                TxtRebate.Text = "2500"
                            Else
                                TxtRebate.Text = CStr(Val(TxtFld12.Text))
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
                ' 2016 keeps the 500000 limit with a cap of 5000.
                Case 2016
                    If Val(RecStateSal) = Val("1") Or Val(RecStateSal) = Val("0") Then
                        If Val(TxtFld11.Text) <= 500000.0 Then
                            If Val(TxtFld12.Text) > 5000 Then
                                TxtRebate.Text = "5000"
                            Else
                                TxtRebate.Text = CStr(Val(TxtFld12.Text))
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
                ' 2013 to 2015 cap the rebate at 2000. Years before 2013 match no Case, so
                ' TxtRebate and txtAftRebate keep whatever text they already held.
                Case 2013, 2014, 2015
                    If Val(RecStateSal) = Val("1") Or Val(RecStateSal) = Val("0") Then
                        If Val(TxtFld11.Text) <= 500000.0 Then
                            If Val(TxtFld12.Text) > 2000 Then
                                TxtRebate.Text = "2000"
                            Else
                                TxtRebate.Text = CStr(Val(TxtFld12.Text))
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
            End Select


            ' Receives SalaryObject.fld12 itself, not TxtFld12, so it sees neither the Rebate87A
            ' added while fetching nor the rounding.
            Call CalTax20PANNOTAVBL(SalaryObject.fld12)
            pauseUpdate = False

            ' With rounding, each part is rounded on its own before summing, and TxtFld13III is
            ' subtracted unrounded. Example: 10000.4 after rebate and 400.5 cess give 10000 + 401
            ' = 10401. Without rounding the same inputs give "10400.90".
            If roundoffsalflag Then
                StrNetSal = Math.Round(Val(txtAftRebate.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSurcharge.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSHEC.Text), 0, MidpointRounding.AwayFromZero) - Val(TxtFld13III.Text)
            Else
                StrNetSal = Format(Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text), "0.00")
            End If

            ' Written only on success; after an exception TxtFld15 keeps its old value, though the
            ' earlier boxes may already be changed.
            TxtFld15.Text = StrNetSal
            bReturnValue = True

        Catch ex As Exception
            ' Clears the flag so a failure does not leave pauseUpdate set.
            pauseUpdate = False
            bReturnValue = False
        End Try
        Return (bReturnValue)
    End Function

    ''' <summary>
    ''' The gender index is stored on SalaryObject always, but the tax is recalculated only outside
    ''' data fetching, so loading a record does not trigger a recalculation.
    ''' </summary>
    Private Sub CmbGender_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbGender.SelectedIndexChanged
        SalaryObject.gender = CmbGender.SelectedIndex
        If fetchingdata = False Then
            Call UpdateTDSDetails()
        End If
    End Sub

    ''' <summary>
    ''' Gives each listed box the shared ConMenu in place of its own context menu; a box added to
    ''' the form must be added here to get the same menu.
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
    ''' Puts the deposit from getTaxDeposit(False) into txtFld16Edit, then totals the whole tax to
    ''' two decimals.
    ''' </summary>
    Public Sub CalcTaxDeposit()
        Dim DTaxDeposit As Double
        DTaxDeposit = SalaryObject.getTaxDeposit(False)
        txtFld16Edit.Text = CStr(DTaxDeposit)
        ' The sum reads TxtFld16, not the txtFld16Edit just written. Example: 1000 + 2500.5 + 0
        ' gives "3500.50".
        txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text) + Val(TxtFld388A.Text), "0.00")
    End Sub

    ''' <summary>
    ''' Val reads only the leading number in the text, so text that does not start with a number
    ''' stores 0 in fld17.
    ''' </summary>
    Private Sub TxtFld17_TextChanged(sender As Object, e As EventArgs)
        SalaryObject.fld17 = Val(TxtFld17.Text)
    End Sub

    ''' <summary>
    ''' Key filtering for the editable deposit box is handled by the shared DecimalValidsal routine.
    ''' </summary>
    Private Sub txtFld16Edit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFld16Edit.KeyPress
        DecimalValidsal(sender, e)
    End Sub

#End Region

End Class
