' Computes the standard deduction and the slab tax for a pension detail form, choosing caps and
' brackets by gCurrentFinyear and by the ObjPensionRevised.regime115BAC flag. The Shown handler
' builds ObjPensionRevised, and the deduction and regime methods all read that object, so they
' depend on it having run. Changing the regime combo sets the flag, recalculates deposit and TDS,
' runs TaxCalNewRegime2020, calls Button6_Click and arms a timer. The timer recalculates once more
' and then switches itself off. The tooltip helpers wrap long hover text for a picture box.
Imports DataAccessLayer

Partial Public Class FrmPensionDetails2021Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Fills TxtFld337A from the salary in TxtFld1a. When the box is checked, the amount is the
    ''' salary capped at the year's limit. When it is unchecked, an existing entry is only clamped
    ''' down to the limit. Example: year 2024 with the flag set and salary 90000 gives 75000, while
    ''' salary 60000 gives 60000.
    ''' </summary>
    Private Sub CheckStandardDeductionCal()
        Dim SalaryAmount As Double = Val(TxtFld1a.Text)
        ' Case order matters because Is >= 2024 is tested first. Years 2019 to 2023 fall to the
        ' second case, 2018 alone to the third, and earlier years get zero.
        Select Case gCurrentFinyear
            Case Is >= 2024
                If ObjPensionRevised.regime115BAC Then
                    If ChkStandarddeduction.Checked Then
                        If SalaryAmount > 75000 Then
                            TxtFld337A.Text = "75000"
                        Else
                            TxtFld337A.Text = NonNegativeValue(SalaryAmount)
                        End If
                    Else
                        ' IIf evaluates both arms and returns an Object. A typed value above the
                        ' cap is replaced by 75000, and one at or below it is written back
                        ' unchanged.
                        TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 75000, 75000, TxtFld337A.Text)
                    End If
                Else
                    If ChkStandarddeduction.Checked Then
                        If SalaryAmount > 50000 Then
                            TxtFld337A.Text = "50000"
                        Else
                            TxtFld337A.Text = NonNegativeValue(SalaryAmount)
                        End If
                    Else
                        TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
                    End If
                End If
            Case Is >= 2019

                ' From 2020 to 2023 with the flag set, the deduction is forced to zero whatever
                ' the checkbox says. For 2019 the flag is ignored because of the year test.
                If ObjPensionRevised.regime115BAC And gCurrentFinyear >= 2020 Then
                    TxtFld337A.Text = "0"
                Else
                    If ChkStandarddeduction.Checked Then
                        If SalaryAmount > 50000 Then
                            TxtFld337A.Text = "50000"
                        Else
                            TxtFld337A.Text = SalaryAmount
                        End If
                    Else
                        TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
                    End If
                End If
            Case 2018
                If ChkStandarddeduction.Checked Then
                    If SalaryAmount > 40000 Then
                        TxtFld337A.Text = "40000"
                    Else
                        TxtFld337A.Text = SalaryAmount
                    End If
                Else
                    TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 40000, 40000, TxtFld337A.Text)
                End If
                Exit Select
            Case Else
                TxtFld337A.Text = "0"
        End Select

        ' Runs after every branch, so the stored flag always matches the checkbox even when the
        ' deduction was forced to zero.
        ObjPensionRevised.IsStandardDeduction = ChkStandarddeduction.Checked
    End Sub

    ''' <summary>
    ''' Copies the text on every change, so TxtFld7 always mirrors txtOtherSource1922B.
    ''' </summary>
    Private Sub txtHPIncome_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherSource1922B.TextChanged
        TxtFld7.Text = txtOtherSource1922B.Text
    End Sub

    Private Sub FrmPensionDetails2021Revised_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        empid = My.Settings.G_DeducteeID
        Orgid = My.Settings.gCurrentOrgID

        ' The other methods in this class dereference ObjPensionRevised, so they rely on this
        ' assignment using the ids read from settings and finy.
        ObjPensionRevised = New ClsDLPensionDetails(empid, finy, True)

    End Sub

    Private Sub CmbIsNewResimeYesNo_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CmbIsNewResimeYesNo.SelectedIndexChanged
        BtnOpenSection80C.Enabled = True
        ' Processes pending window messages before the recalculation, so queued events can run at
        ' this point.
        Application.DoEvents()

        ' The index mapping is reversed between years. From 2023, index 1 means the new regime. In
        ' 2020 to 2022, index 1 means the old one. Only 2020 to 2022 reach the second branch.
        If (gCurrentFinyear >= 2023) Then
            ObjPensionRevised.regime115BAC = CType(IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, True, False), Boolean)
            CalcTaxDeposit()
            UpdateTDSDetails()
        ElseIf (gCurrentFinyear > 2019 And gCurrentFinyear <= 2022) Then
            ObjPensionRevised.regime115BAC = CType(IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, False, True), Boolean)
            CalcTaxDeposit()
            UpdateTDSDetails()
        End If

        ' Re-enables both fields before TaxCalNewRegime2020 may zero and lock them again. Before
        ' 2023 with the old regime, that method is skipped and the fields stay editable.
        TxtFld337A.Enabled = True
        TxtFld4c.Enabled = True
        Dim OrgType As String = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)

        ' From 2023 TaxCalNewRegime2020 runs whatever the flag. It zeroes and disables TxtFld337A
        ' and TxtFld4c in every case, but recomputes tax only when the flag is set.
        If gCurrentFinyear >= 2023 Then
            TaxCalNewRegime2020()
        Else
            If ObjPensionRevised.regime115BAC Then
                TaxCalNewRegime2020()
            End If

        End If
        ' Invokes the button handler directly, then arms the timer so a further recalculation
        ' follows once the current events finish.
        Button6_Click(Button6, New System.EventArgs())
        timerRezemeChanged.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns 0 for any value at or below zero, otherwise the value unchanged. This keeps bracket
    ''' results from going negative.
    ''' </summary>
    Function IsLessthanZero(Value As Double) As Double

        If Val(Value) <= 0 Then
            Return 0
        Else
            Return Value
        End If
    End Function
    ''' <summary>
    ''' Zeroes and locks the deduction fields, then writes the slab tax on TxtFld11 into TxtFld12
    ''' with two decimals. Each band applies its rate to the excess over the band floor, plus a
    ''' fixed sum equal to the tax of all lower bands. Label45_Click and Button11_Click are then
    ''' invoked to propagate the result.
    ''' </summary>
    Sub TaxCalNewRegime2020()
        TxtFld337A.Text = "0"
        TxtFld4c.Text = "0"
        TxtFld337A.Enabled = False
        TxtFld4c.Enabled = False


        ' Branches go from the newest year down because each test is >=, so 2025 onward uses only
        ' this table. Example: 1000000 gives (1000000-800000)*10/100+20000 = 40000.00.
        If ObjPensionRevised.regime115BAC And gCurrentFinyear >= 2025 Then
            If Val(TxtFld11.Text) <= 400000 Then
                TxtFld12.Text = "0"
            ElseIf (Val(TxtFld11.Text) >= 400000 And Val(TxtFld11.Text) <= 800000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 400000) * 5 / 100)), "0.00")
            ElseIf (Val(TxtFld11.Text) >= 800000 And Val(TxtFld11.Text) <= 1200000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 800000) * 10 / 100 + 20000)), "0.00")
            ElseIf (Val(TxtFld11.Text) >= 1200000 And Val(TxtFld11.Text) <= 1600000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 1200000) * 15 / 100 + 60000)), "0.00")
            ElseIf (Val(TxtFld11.Text) >= 1600000 And Val(TxtFld11.Text) <= 2000000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 1600000) * 20 / 100 + 120000)), "0.00")
            ElseIf (Val(TxtFld11.Text) >= 2000000 And Val(TxtFld11.Text) <= 2400000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 2000000) * 25 / 100 + 200000)), "0.00")
            ElseIf (Val(TxtFld11.Text) >= 2400000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 2400000) * 30 / 100 + 300000)), "0.00")
            End If
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs())
            Button11_Click(Button11, New System.EventArgs())
        ElseIf ObjPensionRevised.regime115BAC And gCurrentFinyear >= 2024 Then
            ' 2024 table. Example: 1100000 gives (1100000-1000000)*15/100+50000 = 65000.00.
            If Val(TxtFld11.Text) <= 300000 Then
                TxtFld12.Text = "0"
            ElseIf (Val(TxtFld11.Text) > 300000 And Val(TxtFld11.Text) <= 700000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 300000) * 5 / 100)), "0.00")
            ElseIf (Val(TxtFld11.Text) > 700000 And Val(TxtFld11.Text) <= 1000000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 700000) * 10 / 100 + 20000)), "0.00")
            ElseIf (Val(TxtFld11.Text) > 1000000 And Val(TxtFld11.Text) <= 1200000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 1000000) * 15 / 100 + 50000)), "0.00")
            ElseIf (Val(TxtFld11.Text) > 1200000 And Val(TxtFld11.Text) <= 1500000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 1200000) * 20 / 100 + 80000)), "0.00")
            ElseIf (Val(TxtFld11.Text) > 1500000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 1500000) * 30 / 100 + 140000)), "0.00")
            End If
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs())
            Button11_Click(Button11, New System.EventArgs())
        ElseIf ObjPensionRevised.regime115BAC And gCurrentFinyear >= 2023 Then
            ' 2023 table. Example: 1000000 gives (1000000-900000)*15/100+45000 = 60000.00.
            If Val(TxtFld11.Text) <= 300000 Then
                TxtFld12.Text = "0"
            ElseIf (Val(TxtFld11.Text) > 300000 And Val(TxtFld11.Text) <= 600000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 300000) * 5 / 100)), "0.00")
            ElseIf (Val(TxtFld11.Text) > 600000 And Val(TxtFld11.Text) <= 900000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 600000) * 10 / 100 + 15000)), "0.00")
            ElseIf (Val(TxtFld11.Text) > 900000 And Val(TxtFld11.Text) <= 1200000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 900000) * 15 / 100 + 45000)), "0.00")
            ElseIf (Val(TxtFld11.Text) > 1200000 And Val(TxtFld11.Text) <= 1500000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 1200000) * 20 / 100 + 90000)), "0.00")
            ElseIf (Val(TxtFld11.Text) > 1500000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 1500000) * 30 / 100 + 150000)), "0.00")
            End If
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs())
            Button11_Click(Button11, New System.EventArgs())
        ElseIf ObjPensionRevised.regime115BAC And gCurrentFinyear >= 2020 Then
            If Val(TxtFld11.Text) <= 250000 Then
                TxtFld12.Text = "0"
            ElseIf (Val(TxtFld11.Text) > 250000 And Val(TxtFld11.Text) <= 500000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 250000) * 5 / 100)), "0.00")
            ElseIf (Val(TxtFld11.Text) > 500000 And Val(TxtFld11.Text) <= 750000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 500000) * 10 / 100 + 12500)), "0.00")
            ElseIf (Val(TxtFld11.Text) > 750000 And Val(TxtFld11.Text) <= 1000000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 750000) * 15 / 100 + 37500)), "0.00")
            ElseIf (Val(TxtFld11.Text) > 1000000 And Val(TxtFld11.Text) <= 1250000) Then
                ' Example: 1100000 gives (1100000-1000000)*20/100+75000 = 95000.00.
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 1000000) * 20 / 100 + 75000)), "0.00")
            ElseIf (Val(TxtFld11.Text) > 1250000 And Val(TxtFld11.Text) <= 1500000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 1250000) * 25 / 100 + 125000)), "0.00")
            ElseIf (Val(TxtFld11.Text) > 1500000) Then
                TxtFld12.Text = Format((IsLessthanZero((Val(TxtFld11.Text) - 1500000) * 30 / 100 + 187500)), "0.00")
            End If
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs())
            Button11_Click(Button11, New System.EventArgs())
        End If

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' The tooltip is shown only while StopshowingTooltip is true. It displays the Tag text,
        ' wrapped by SetWidth, for 4000 ms.
        If StopshowingTooltip Then
            tl.Show(SetWidth(Convert.ToString(PictureBox1.Tag)), PictureBox1, 4000)
        End If
    End Sub

    Private Sub PictureBox1_MouseHover(sender As Object, e As EventArgs) Handles PictureBox1.MouseHover
        If StopshowingTooltip Then
            tl.Show(SetWidth(Convert.ToString(PictureBox1.Tag)), DirectCast(PictureBox1, IWin32Window), 4000)
        End If
    End Sub

    ''' <summary>
    ''' Leaves text of 80 characters or fewer unchanged. Longer text is split at spaces and words
    ''' are appended with a trailing space. A line is emitted once it passes 80, so lines end just
    ''' beyond 80 and keep a trailing space. A single word longer than 80 is never broken.
    ''' </summary>
    Public Function SetWidth(ByVal strtext As String) As String
        Dim finalstring = ""
        Dim tmpstr = ""
        If strtext.Length() > 80 Then
            Dim strpart() = strtext.Split(Convert.ToChar(" "))
            For Each s In strpart
                tmpstr &= s & " "
                If tmpstr.Length() > 80 Then
                    finalstring &= tmpstr & Environment.NewLine
                    tmpstr = ""
                End If
            Next
            finalstring &= tmpstr
        Else
            finalstring = strtext
        End If
        strtext = finalstring
        Return strtext
    End Function


    ''' <summary>
    ''' Acts as a one-shot: it recomputes Chapter VI-A, deposit and TDS after a regime change, then
    ''' disables itself until the combo arms it again.
    ''' </summary>
    Private Sub timerRezemeChanged_Tick(sender As Object, e As EventArgs) Handles timerRezemeChanged.Tick
        Label45_Click(BtnOKChapVIA80c, New System.EventArgs())
        CalcTaxDeposit()
        UpdateTDSDetails()
        timerRezemeChanged.Enabled = False
    End Sub

    ''' <summary>
    ''' Any key pressed in the name box, including navigation keys, clears the fields through
    ''' ClearTextField.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        ClearTextField()
    End Sub
End Class
