' Loads a deductee's record into the salary form, recomputes its tax figures and keeps derived
' text boxes in step with their inputs. GetDeducteeData fills the controls. Setting the birth date
' picker and the gender combo fires handlers that copy the values into SalaryObject and, unless
' fetchingdata is set, call UpdateTDSDetails. That function has SalaryObject recalculate, applies
' a rebate chosen by gCurrentFinyear to TxtFld12 and writes the payable total into TxtFld15. The
' TxtFld15/TxtFld16 handler then stores both values and derives TxtFld17 from txtWholeTax, which
' CalcTaxDeposit fills, while the shared pauseUpdate flag mutes that handler during
' UpdateTDSDetails' writes.
Option Compare Text
Option Explicit On

Imports Telerik.WinControls.UI
Imports DataAccessLayer

Partial Public Class FrmSalaryDetails2021
    Inherits RadForm

    ''' <summary>
    ''' Val reads only a leading number and gives 0 for empty or non-numeric text, so TxtFld10
    ''' always gets a number; e.g. "1200" and "abc" give 1200. Both boxes are handled so the sum
    ''' refreshes whichever one changes.
    ''' </summary>
    Private Sub TxtFld9II_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld9I.TextChanged, TxtFld9II.TextChanged
        TxtFld10.Text = Val(TxtFld9II.Text) + Val(TxtFld9I.Text)
    End Sub

    ''' <summary>
    ''' One handler serves every listed amount box and passes each key press to DecimalValidsal; the
    ''' CType cast requires every sender in the Handles list to be a RadTextBox.
    ''' </summary>
    Private Sub TxtFld1a_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFld1b.KeyPress, TxtFld2.KeyPress, TxtFld4b.KeyPress, TxtFld4c.KeyPress, TxtFld6.KeyPress, TxtFld8.KeyPress, TxtFld12.KeyPress, TxtFld11.KeyPress, TxtFld10.KeyPress, TxtFld1c.KeyPress, TxtFld13III.KeyPress, TxtSHEC.KeyPress, TxtEcess.KeyPress, TxtSurcharge.KeyPress, txtTaxDed.KeyPress, txtTaxSal.KeyPress, TxtFld337A.KeyPress, RadTextBox1.KeyPress, TxtFld1a.KeyPress
        DecimalValidsal(CType(sender, RadTextBox), e)
    End Sub
    Private Sub TxtFld15_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld16.TextChanged, TxtFld15.TextChanged
        ' fetchingdata is set while a record loads and pauseUpdate while UpdateTDSDetails writes
        ' its fields, so changes made by code in those windows do not reach SalaryObject here.
        If fetchingdata = True Or pauseUpdate = True Then
            Exit Sub
        End If
        SalaryObject.fld15 = Val(TxtFld15.Text)
        SalaryObject.fld16 = Val(TxtFld16.Text)

        TxtFld17.Text = Val(TxtFld15.Text) - Val(TxtFld16.Text)
        ' TxtFld17 ends up as TxtFld15 less txtWholeTax, to two decimals; e.g. 50000 and 42000.5
        ' give "7999.50". This handler refreshes it only when TxtFld15 or TxtFld16 changes.
        TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
    End Sub
    ''' <summary>
    ''' Fills name, PAN, gender, birth date and the PAN status combo from the deductee row, and
    ''' keeps RecState on the form for UpdateTDSDetails to pass to calculateSalaryDetails. A missing
    ''' reader or one with no rows goes to NoDeductee, which only resets birth date and gender.
    ''' </summary>
    Public Sub GetDeducteeData(ByVal DeducteeId As String)
        Dim dr As OleDb.OleDbDataReader = Nothing
        Dim retried As Boolean = False
        Try
            Dim temp As Integer

            ' Repeat until RecState can be read. When reading it fails, the row is set to
            ' RecState=1 and queried again once. With no current deductee ID, or on a second
            ' failure, the loop stops and the rest of the row is read anyway.
            While 1
                dr = SalaryObject.getDeducteeDR(DeducteeId, False)
                If Not dr Is Nothing Then

                    If dr.HasRows = True Then
                        dr.Read()
                        Try
                            RecState = Convert.ToString(dr("RecState"))
                            ' Leaving here keeps dr positioned on the row just read, which the
                            ' field reads after the loop depend on.
                            Exit While
                        Catch ex As Exception
                            If My.Settings.G_DeducteeID <> "" AndAlso Not retried Then
                                retried = True
                                dr.Close()
                                ' Doubling quotes keeps a quote in the ID inside the SQL literal.
                                ' The reader is closed first so the next pass can open a new one,
                                ' and the update keys on the same My.Settings.G_DeducteeID tested
                                ' above.
                                Call ClsDLDataManager.executequery("UPDATE DeducteeMaster SET RecState=1 WHERE DeducteeID='" & My.Settings.G_DeducteeID.Replace("'", "''") & "'", True)
                            Else
                                Exit While
                            End If
                        End Try
                    Else
                        GoTo NoDeductee
                    End If
                Else
                    GoTo NoDeductee
                End If
            End While

            ' Convert.ToString turns DBNull into "" and Val reads that as 0; the next line maps
            ' anything outside 0 to 1 onto 0, so a stored 2 selects index 0. Setting the index
            ' fires CmbGender_SelectedIndexChanged.
            temp = Val(Convert.ToString(dr("gender")))
            CmbGender.SelectedIndex = IIf(temp < 0 Or temp > 1, 0, temp)
            txtName.Text = Convert.ToString(dr("FirstName"))
            TxtPAN.Text = Convert.ToString(dr("PAN"))
            RecState = Convert.ToString(dr("RecState"))
            ' Convert.ToString gives "" for DBNull, so the Trim test sends both a null and a blank
            ' joining date to 1 Jan 1900.
            SalaryObject.DateOfjoin = If(Convert.ToString(dr("DateOfJoining")).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(dr("DateOfJoining")))
            ' Null or blank birth dates also fall back to 1 Jan 1900. Assigning Value fires
            ' DateTimePickerDOB_ValueChanged, which copies the date into SalaryObject and
            ' recalculates unless fetchingdata is set.
            DateTimePickerDOB.Value = IIf(IsDBNull(dr("DateofBirth")), CDate("1-jan-1900"), IIf(Convert.ToString(dr("DateofBirth")).Trim <> "", dr("DateofBirth"), CDate("1-jan-1900")))
            ' The three placeholder PAN strings select index 0 of CmbYesNo; any other PAN, an
            ' empty one included, selects index 1.
            If TxtPAN.Text = "PANNOTAVBL" Or TxtPAN.Text = "PANINVALID" Or TxtPAN.Text = "PANAPPLIED" Then
                CmbYesNo.SelectedIndex = 0
            Else
                CmbYesNo.SelectedIndex = 1

            End If
            ' Skips the NoDeductee reset; the Finally block still closes the reader.
            Exit Sub

NoDeductee:
            DateTimePickerDOB.Value = CDate("01-01-1900")
            CmbGender.SelectedIndex = 0
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
        Finally
            ' Runs on every exit, including Exit Sub, the GoTo path and errors shown through
            ' ShowMessage, so the reader is not left open.
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
        End Try
    End Sub

    Private Sub DateTimePickerDOB_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePickerDOB.ValueChanged
        ' The date reaches SalaryObject before the recalculation so UpdateTDSDetails works with
        ' the new value.
        SalaryObject.DateOfBirth = DateTimePickerDOB.Value
        ShowMsg80CCD1_ShowHide80TTA_B(0)
        If fetchingdata = False Then
            UpdateTDSDetails()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when every step completes without an exception. It recalculates in
    ''' SalaryObject, shows the tax in TxtFld12, picks the rebate rule by gCurrentFinyear, then adds
    ''' TxtSurcharge, TxtEcess and TxtSHEC, subtracts TxtFld13III and writes the result to TxtFld15.
    ''' </summary>
    Public Function UpdateTDSDetails() As Boolean

        Dim TempFld12 As String = ""

        Try

            UpdateTDSDetails = False
            'call the business object to calculate tax on salary, 
            'note calculateTax just calculates the values it does not populate the database
            If fetchingdata <> True Then
                ' While a record is loading SalaryObject is not recalculated, so its stored fld12
                ' and Rebate87A are used as they are.
                SalaryObject.calculateSalaryDetails(roundoffsalflag, RecState)
            End If

            ' Mutes the TxtFld15/TxtFld16 change handler until just before TxtFld15 is written.
            pauseUpdate = True
            ' updated on 5 apr 2017 for providing rebate under 87A
            ' updated on 21 apr 2018 for providing rebate under 87A as per finance act 2018
            ' updated on 26 apr 2019 for providing rebate under 87A as per finance act 2019
            If fetchingdata <> True Then
                TxtFld12.Text = SalaryObject.fld12
            Else
                ' On load fld12 and Rebate87A are summed for display, and the rebate below is
                ' recomputed from that sum.
                TxtFld12.Text = SalaryObject.fld12 + SalaryObject.Rebate87A
            End If
            ' RecState is read fresh for the current org and deductee; only a state of 0 or 1
            ' earns a rebate, and Val reads empty text as 0 as well.
            Dim currentstate As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & CStr(My.Settings.gCurrentOrgID).Replace("'", "''") & "' AND DeducteeID = '" & CStr(My.Settings.G_DeducteeID).Replace("'", "''") & "'")
            ' Cases are tested in order, so Is >= 2023 catches only 2023 and Is >= 2019 covers
            ' 2019 to 2022. A year matching no case leaves TxtRebate and txtAftRebate unchanged.
            Select Case gCurrentFinyear
                Case Is >= 2024
                    If Val(currentstate) = Val("1") Or Val(currentstate) = Val("0") Then
                        If SalaryObject.regime115BAC Then
                            If Val(TxtFld11.Text) <= 700000 Then '3 apr 2018
                                If Val(TxtFld12.Text) > 25000.0 Then '6 apr 2018
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000.0)
                                Else
                                    ' Tax of 25000 or less is fully rebated: income 650000 with
                                    ' tax 20000 gives rebate 20000 and 0 after rebate.
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Val(TxtFld12.Text) - Val(TxtRebate.Text)

                            ElseIf Val(TxtFld11.Text) <= 722220.0 Then   '3 apr 2018
                                If Val(TxtFld12.Text) > 25000.0 Then '6 apr 2018
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000.0)
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000.0)
                                End If
                                txtAftRebate.Text = Val(TxtFld12.Text) - Val(TxtRebate.Text)

                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        Else
                            If Val(TxtFld11.Text) <= 500000 Then '3 apr 2018
                                If Val(TxtFld12.Text) > 12500.0 Then '6 apr 2018
                                    ' The old regime caps the rebate at 12500: tax 13000 gives
                                    ' rebate 12500 and 500 after, while tax 9000 is fully rebated.
                                    TxtRebate.Text = "12500"
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Val(TxtFld12.Text) - Val(TxtRebate.Text)
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Case Is >= 2023
                    If Val(currentstate) = Val("1") Or Val(currentstate) = Val("0") Then
                        If SalaryObject.regime115BAC Then
                            ' For 2023 the new regime uses the single limit 727770: income 720000
                            ' and tax 30000 give rebate 10000 and 20000 after.
                            If Val(TxtFld11.Text) <= 727770.0 Then '3 apr 2018
                                If Val(TxtFld12.Text) > 25000.0 Then '6 apr 2018
                                    TxtRebate.Text = Val(TxtFld12.Text) - (Val(TxtFld11.Text) - 700000.0)
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Val(TxtFld12.Text) - Val(TxtRebate.Text)

                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        Else
                            If Val(TxtFld11.Text) <= 500000 Then '3 apr 2018
                                If Val(TxtFld12.Text) > 12500.0 Then '6 apr 2018
                                    TxtRebate.Text = "12500"
                                Else
                                    TxtRebate.Text = Val(TxtFld12.Text)
                                End If
                                txtAftRebate.Text = Val(TxtFld12.Text) - Val(TxtRebate.Text)
                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Case Is >= 2019
                    If Val(currentstate) = Val("1") Or Val(currentstate) = Val("0") Then
                        ' From 2019 to 2022 no regime check applies; the 500000 limit and 12500
                        ' cap hold for everyone.
                        If Val(TxtFld11.Text) <= 500000 Then '3 apr 2018
                            If Val(TxtFld12.Text) > 12500.0 Then '6 apr 2018
                                TxtRebate.Text = "12500"
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If
                            txtAftRebate.Text = Val(TxtFld12.Text) - Val(TxtRebate.Text)
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Case Is = 2017, 2018
                    If Val(currentstate) = Val("1") Or Val(currentstate) = Val("0") Then
                        ' For 2017 and 2018 the income limit is 350000 and the cap 2500.
                        If Val(TxtFld11.Text) <= 350000 Then '3 apr 2018
                            If Val(TxtFld12.Text) > 2500.0 Then '6 apr 2018
                                TxtRebate.Text = "2500"
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If
                            txtAftRebate.Text = Val(TxtFld12.Text) - Val(TxtRebate.Text)
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Case Is = 2016
                    If Val(currentstate) = Val("1") Or Val(currentstate) = Val("0") Then
                        If Val(TxtFld11.Text) <= 500000 Then '20 mar 2017
                            If Val(TxtFld12.Text) > 5000.0 Then '20 mar 2017
                                TxtRebate.Text = "5000"
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If
                            txtAftRebate.Text = Val(TxtFld12.Text) - Val(TxtRebate.Text)
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If

                Case Is = 2013, 2014, 2015
                    If Val(currentstate) = Val("1") Or Val(currentstate) = Val("0") Then

                        If Val(TxtFld11.Text) <= 500000 Then
                            If Val(TxtFld12.Text) > 2000.0 Then '20 mar 2015
                                TxtRebate.Text = "2000"
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If
                            txtAftRebate.Text = Val(TxtFld12.Text) - Val(TxtRebate.Text)
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If

            End Select
            ' Runs while pauseUpdate is still set.
            CalTax20PANNOTAVBL(SalaryObject.fld12)
            ' Cleared before TxtFld15 is written so its change handler runs, storing fld15 in
            ' SalaryObject and refreshing TxtFld17.
            pauseUpdate = False
            If roundoffsalflag = True Then
                ' Each part is rounded to a whole number, halves away from zero, before summing,
                ' and TxtFld13III is subtracted unrounded: 10000.5 after rebate and TxtEcess
                ' 400.4, others 0, give 10001 + 400 = 10401.
                TempFld12 = Math.Round(Val(txtAftRebate.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSurcharge.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSHEC.Text), 0, MidpointRounding.AwayFromZero) - Val(TxtFld13III.Text)
            Else
                TempFld12 = Format(Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text), "0.00")
            End If
            TxtFld15.Text = TempFld12
            UpdateTDSDetails = True
        Catch ex As Exception
            ' Clears the flag so an error does not leave the TxtFld15/TxtFld16 handler muted; the
            ' exception is dropped and False returned.
            pauseUpdate = False
            UpdateTDSDetails = False
        End Try
    End Function

    Private Sub CmbGender_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbGender.SelectedIndexChanged
        ' The index, 0 or 1 when set by GetDeducteeData, is stored before any recalculation reads
        ' it.
        SalaryObject.gender = CmbGender.SelectedIndex
        If fetchingdata <> True Then
            UpdateTDSDetails()
        End If
    End Sub
    ''' <summary>
    ''' Assigns the shared ConMenu to each listed amount box, so a right click there shows that menu
    ''' in place of the default one.
    ''' </summary>
    Sub DisableRightClick()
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
    ''' Puts SalaryObject's deposit total into txtFld16Edit and sets txtWholeTax to txtTaxDed plus
    ''' TxtFld16, to two decimals; e.g. 40000 and 2000.5 give "42000.50", which the
    ''' TxtFld15/TxtFld16 handler subtracts to get TxtFld17.
    ''' </summary>
    Sub CalcTaxDeposit()
        Dim totdeposit As Double
        totdeposit = SalaryObject.getTaxDeposit(False)
        txtFld16Edit.Text = totdeposit
        txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text), "0.00")
    End Sub

End Class
