' Works out the rebate and the final tax figure for the pension details form and keeps the salary
' object in step with it. UpdateTDSDetails first has SalaryObject recalculate, unless the form is
' still loading data. It then copies fld12 into TxtFld12 and reads RecState for the current
' organisation and deductee from DeducteeMaster. A rebate rule is chosen by gCurrentFinyear, the
' regime115BAC flag and, from 2025, the PanFur flag. The rebate and after-rebate amounts are then
' summed with the surcharge and cess boxes, less TxtFld13III, into TxtFld17, whose TextChanged
' handler writes the total back to SalaryObject.fld17.
Imports DataAccessLayer
Imports Telerik.WinControls.UI

Partial Public Class FrmPensionDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Returns True only when every step through the write to TxtFld17 completes. Any exception is
    ''' caught and gives False, and text boxes already written before the failure keep their new
    ''' values.
    ''' </summary>
    Public Function UpdateTDSDetails() As Boolean

        Dim strErrMsg As String = ""
        Try
            UpdateTDSDetails = False

            ' While fetchingdata is True, SalaryObject is not recalculated, and the figures it
            ' already holds are used as they are.
            If fetchingdata = False Then
                SalaryObject.calculateSalaryDetails(roundoffsalflag, RecState)
            End If

            ' pauseUpdate stays True from here until after CalTax20PANNOTAVBL, covering every
            ' write to the tax boxes below; the Catch also clears it, so an exception cannot leave
            ' it set.
            pauseUpdate = True

            ' On a fresh calculation fld12 is shown unchanged, while during fetching Rebate87A is
            ' added to it; either way the rebate is then worked out afresh below from TxtFld12.
            If fetchingdata = False Then
                TxtFld12.Text = SalaryObject.fld12
            Else
                TxtFld12.Text = SalaryObject.fld12 + SalaryObject.Rebate87A
            End If
            ' Math.Round on a Decimal with no mode rounds halves to even, so 1234.5 becomes 1234
            ' and 1235.5 becomes 1236; non-numeric text makes Convert.ToDecimal throw, which ends
            ' in the Catch.
            TxtFld12.Text = Convert.ToString(Math.Round(Convert.ToDecimal(TxtFld12.Text), 0))
            ' Single quotes in both IDs are doubled so they stay inside the SQL literals. Only a
            ' RecState that Val reads as 0 or 1 can get a rebate in any year case below.
            Dim CompState As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")
            ' The cases are tested top to bottom, so 2025 and later never reach the 2024 case. A
            ' year below 2013 matches nothing and leaves TxtRebate and txtAftRebate as they were.
            Select Case gCurrentFinyear
                Case Is >= 2025
                    ' When PanFur is True, no rebate is given from 2025 on, and the full TxtFld12
                    ' becomes the after-rebate amount.
                    If SalaryObject.PanFur = False Then
                        If Val(CompState) = Val("1") Or Val(CompState) = Val("0") Then
                            If SalaryObject.regime115BAC = True Then
                                ' At income up to 1,200,000, tax of 60,000 or less is rebated in
                                ' full; for example, TxtFld11 1,000,000 and TxtFld12 50,000 give
                                ' rebate 50,000 and after-rebate 0.
                                If Val(TxtFld11.Text) <= 1200000 Then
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
                                    ' Above 1,200,000 both branches cut tax to the income over
                                    ' 1,200,000; for example, TxtFld11 1,210,000 and TxtFld12
                                    ' 61,500 give rebate 51,500 and after-rebate 10,000.
                                    If Val(TxtFld12.Text) > 60000 Then
                                        TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 1200000)
                                    Else
                                        TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 1200000)
                                    End If
                                    ' When the excess income is at least the tax, the rebate comes
                                    ' out negative and is set to 0; for example, TxtFld11
                                    ' 1,300,000 and TxtFld12 75,000 give -25,000, so the full
                                    ' 75,000 remains payable.
                                    If Val(TxtRebate.Text) < 0 Then
                                        TxtRebate.Text = "0"
                                    End If
                                    txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                                End If
                            Else
                                If SalaryObject.regime115BAC = False Then
                                    ' Old regime: income up to 500,000 gets the tax back, capped
                                    ' at 12,500, and any higher income gets no rebate.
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
                            ' Both amounts are floored at zero for every regime path of this year
                            ' case; the cases for 2024 and earlier apply no such floor.
                            If Val(TxtRebate.Text) < 0 Then
                                TxtRebate.Text = "0"
                            End If
                            If Val(txtAftRebate.Text) < 0 Then
                                txtAftRebate.Text = "0"
                            End If
                        Else
                            ' A RecState other than 0 or 1 gets no rebate.
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Case Is >= 2024
                    If Val(CompState) = Val("1") Or Val(CompState) = Val("0") Then
                        If SalaryObject.regime115BAC = True Then
                            ' For 2024, income up to 700,000 is rebated in full when tax is 25,000
                            ' or less; otherwise tax less (income minus 700,000) is rebated.
                            If Val(TxtFld11.Text) <= 700000 Then
                                If Val(TxtFld12.Text) > 25000 Then
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000)
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                            Else
                                ' Between 700,000 and 722,220, tax is cut to the income over
                                ' 700,000; for example, TxtFld11 710,000 and TxtFld12 26,000 give
                                ' rebate 16,000 and after-rebate 10,000. Above 722,220 there is no
                                ' rebate.
                                If Val(TxtFld11.Text) <= 722220 Then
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
                            End If
                        Else
                            If SalaryObject.regime115BAC = False Then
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
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Case Is >= 2023
                    If Val(CompState) = Val("1") Or Val(CompState) = Val("0") Then
                        If SalaryObject.regime115BAC = True Then
                            ' For 2023, a single band up to 727,770 applies: tax of 25,000 or less
                            ' is rebated in full, while larger tax is reduced by the income over
                            ' 700,000. For example, TxtFld11 720,000 and TxtFld12 27,000 give
                            ' rebate 7,000 and after-rebate 20,000.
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
                            If SalaryObject.regime115BAC = False Then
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
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                ' For 2019 through 2022, the regime flag is not consulted: income up to 500,000
                ' gets a rebate capped at 12,500.
                Case Is >= 2019
                    If Val(CompState) = Val("1") Or Val(CompState) = Val("0") Then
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

                ' For 2017 and 2018, the limits are income 350,000 and a rebate cap of 2,500.
                Case 2017, 2018
                    If Val(CompState) = Val("1") Or Val(CompState) = Val("0") Then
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

                ' For 2016, the limits are income 500,000 and a rebate cap of 5,000.
                Case 2016
                    If Val(CompState) = Val("1") Or Val(CompState) = Val("0") Then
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

                ' For 2013 to 2015, the limits are income 500,000 and a rebate cap of 2,000.
                Case 2013, 2014, 2015
                    If Val(CompState) = Val("1") Or Val(CompState) = Val("0") Then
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
            End Select

            ' Receives SalaryObject.fld12 directly, not the rounded TxtFld12 and not the rebate
            ' just computed.
            CalTax20PANNOTAVBL(SalaryObject.fld12)

            pauseUpdate = False

            ' Each component is rounded away from zero before the sum; for example, after-rebate
            ' 10,000.4, education cess 400.5 and TxtFld13III 5,000 give 10,000 + 401 - 5,000 =
            ' 5,401.
            If roundoffsalflag = True Then
                strErrMsg = Math.Round(Val(txtAftRebate.Text), 0, System.MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSurcharge.Text), 0, System.MidpointRounding.AwayFromZero) + Math.Round(Val(TxtEcess.Text), 0, System.MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSHEC.Text), 0, System.MidpointRounding.AwayFromZero) - Val(TxtFld13III.Text)
            Else
                ' Without rounding, the same inputs give 10,000.4 + 400.5 - 5,000, formatted as
                ' 5400.90.
                strErrMsg = Format(Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text), "0.00")
            End If
            ' Writing TxtFld17 raises its TextChanged handler, which copies the value into
            ' SalaryObject.fld17.
            TxtFld17.Text = strErrMsg
            UpdateTDSDetails = True

        Catch ex As Exception
            pauseUpdate = False
            UpdateTDSDetails = False
        End Try

    End Function


    ''' <summary>
    ''' The gender is stored as the combo's index, not its text. The tax is recomputed only when the
    ''' form is not loading data.
    ''' </summary>
    Private Sub CmbGender_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbGender.SelectedIndexChanged
        SalaryObject.gender = CmbGender.SelectedIndex
        If fetchingdata = False Then
            UpdateTDSDetails()
        End If

    End Sub
    ''' <summary>
    ''' Gives each of the thirteen listed tax boxes the same ConMenu in place of its own context
    ''' menu.
    ''' </summary>
    Public Sub DisableRightClick()
        TxtFld1a.ContextMenu = ConMenu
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
        TxtFld17.ContextMenu = ConMenu
    End Sub


    Public Sub CalcTaxDeposit()
        Dim CTDRet As Double

        CTDRet = SalaryObject.getTaxDeposit(False)

    End Sub



    ''' <summary>
    ''' Val reads only the leading number in the text, so text with no leading number stores 0 in
    ''' fld17.
    ''' </summary>
    Private Sub TxtFld17_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TxtFld17.TextChanged
        SalaryObject.fld17 = Val(TxtFld17.Text)
    End Sub

    ''' <summary>
    ''' Key filtering is passed unchanged to QUAMEFEN.DecimalValidsal, along with the sender and
    ''' event arguments.
    ''' </summary>
    Private Sub txtFld16Edit_KeyPress(sender As Object, e As KeyPressEventArgs)
        QUAMEFEN.DecimalValidsal(sender, e)
    End Sub

    Private Sub txtFld16Edit_TextChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub TxtEcess_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFld1a.Leave, TxtFld4c.Leave, TxtFld6.Leave, TxtFld7.Leave, TxtFld8.Leave, TxtFld12.Leave, TxtFld11.Leave, TxtFld10.Leave, TxtFld17.Leave, TxtFld13III.Leave, TxtSHEC.Leave, TxtSurcharge.Leave, TxtFld337A.Leave, txtOtherSource1922B.Leave, RadTextBox1.Leave

    End Sub

End Class
