' Works out annual tax under the new tax regime from the income in TxtFld11 and writes it to
' TxtFld12, using slab tables chosen by gCurrentFinyear. It then calls other form handlers
' directly so the remaining figures are recalculated. For years from 2023, the regime flag also
' enables or disables and zeroes TxtFld337A, TxtFld4c and TxtFld4b. The file also wraps long
' tooltip text, runs a one-shot recalculation when a timer fires, and clears fields when a key is
' pressed in the name box.
Imports DataAccessLayer
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Each year block tests gCurrentFinyear with &gt;=, so the blocks must stay in newest-first
    ''' order. Each block except the last ends with Exit Sub. Without that order, a 2025 year would
    ''' also match the 2024, 2023 and 2020 tables and be overwritten.
    ''' </summary>
    Sub TaxCalNewRegime2020()


        ' Refreshes the deductee data for empid before any field is read or reset.
        GetDeducteeData(empid)
        ' Fields are zeroed using the enabled state left by the previous run, because the enable
        ' and disable step comes later. That step also zeroes the fields it disables, so a regime
        ' switch clears them in the same call.
        If TxtFld4c.Enabled = False Then
            TxtFld4c.Text = "0"
        End If
        If TxtFld4b.Enabled = False Then
            TxtFld4b.Text = "0"
        End If


        If TxtFld337A.Enabled = False Then
            TxtFld337A.Text = "0"
        End If

        'Calculations for Tax Regimes As per Finance act 2023

        If gCurrentFinyear >= 2023 Then
            ' Only the regime flag decides this for 2023 onward. When the flag is False the fields
            ' stay editable. Before 2023 their enabled state is left as it was.
            If ObjSalaryRevised.regime115BAC = False Then
                TxtFld337A.Enabled = True
                TxtFld4c.Enabled = True
                TxtFld4b.Enabled = True
            Else
                TxtFld337A.Enabled = False
                TxtFld4c.Enabled = False
                TxtFld4b.Enabled = False
                TxtFld337A.Text = "0"
                TxtFld4c.Text = "0"
                TxtFld4b.Text = "0"
            End If

        End If

        'if new tax regime 2025 is selected then it will go the below condition

        If ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2025 Then

            ' Val gives 0 for empty or non-numeric text, so a blank income falls into this
            ' zero-tax branch. At shared boundaries the first matching branch wins, and both
            ' formulas give the same result. For example, 800000 gives 400000 * 0.05 = 20000 here
            ' and (0 * 0.1) + 20000 in the next branch.
            If Val(TxtFld11.Text) <= 400000 Then
                TxtFld12.Text = "0"
            ElseIf Val(TxtFld11.Text) >= 400000 And Val(TxtFld11.Text) <= 800000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 400000) * 0.05), "0.00")
            ElseIf Val(TxtFld11.Text) >= 800000 And Val(TxtFld11.Text) <= 1200000 Then
                ' The fixed amount is the tax on all lower slabs. For an income of 1000000:
                ' (1000000 - 800000) * 0.1 + 20000 = 40000.00.
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 800000) * 0.1 + 20000), "0.00")
            ElseIf Val(TxtFld11.Text) >= 1200000 And Val(TxtFld11.Text) <= 1600000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1200000) * 0.15 + 60000), "0.00")
            ElseIf Val(TxtFld11.Text) >= 1600000 And Val(TxtFld11.Text) <= 2000000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1600000) * 0.2 + 120000), "0.00")
            ElseIf Val(TxtFld11.Text) >= 2000000 And Val(TxtFld11.Text) <= 2400000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 2000000) * 0.25 + 200000), "0.00")
            ElseIf Val(TxtFld11.Text) >= 2400000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 2400000) * 0.3 + 300000), "0.00")
            End If

            ' These handlers are called directly, with their own controls as sender, once TxtFld12
            ' holds the new tax. This avoids waiting for a user click.
            Label45_Click(BtnOKChapVIA80c, New EventArgs())

            Button6_Click(Button6, New EventArgs())
            Button11_Click(Button11, New EventArgs())

            Exit Sub
        End If


        'if new tax regime 2024 is selected then it will go the below condition
        If ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2024 Then

            If Val(TxtFld11.Text) <= 300000 Then
                TxtFld12.Text = "0"
            ElseIf Val(TxtFld11.Text) > 300000 And Val(TxtFld11.Text) <= 700000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 300000) * 0.05), "0.00")
            ElseIf Val(TxtFld11.Text) > 700000 And Val(TxtFld11.Text) <= 1000000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 700000) * 0.1 + 20000), "0.00")
            ElseIf Val(TxtFld11.Text) > 1000000 And Val(TxtFld11.Text) <= 1200000 Then
                ' For an income of 1100000: (1100000 - 1000000) * 0.15 + 50000 = 65000.00. Here
                ' the lower bound is strict (>), unlike in the 2025 table.
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1000000) * 0.15 + 50000), "0.00")
            ElseIf Val(TxtFld11.Text) > 1200000 And Val(TxtFld11.Text) <= 1500000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1200000) * 0.2 + 80000), "0.00")
            ElseIf Val(TxtFld11.Text) > 1500000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1500000) * 0.3 + 140000), "0.00")
            End If

            Label45_Click(BtnOKChapVIA80c, New EventArgs())

            Button6_Click(Button6, New EventArgs())
            Button11_Click(Button11, New EventArgs())

            Exit Sub
        End If
        'if new tax regime 2023 is selected then it will go the below condition

        If ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2023 Then

            If Val(TxtFld11.Text) <= 300000 Then
                TxtFld12.Text = "0"
            ElseIf Val(TxtFld11.Text) > 300000 And Val(TxtFld11.Text) <= 600000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 300000) * 0.05), "0.00")
            ElseIf Val(TxtFld11.Text) > 600000 And Val(TxtFld11.Text) <= 900000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 600000) * 0.1 + 15000), "0.00")
            ElseIf Val(TxtFld11.Text) > 900000 And Val(TxtFld11.Text) <= 1200000 Then
                ' For an income of 1000000: (1000000 - 900000) * 0.15 + 45000 = 60000.00.
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 900000) * 0.15 + 45000), "0.00")
            ElseIf Val(TxtFld11.Text) > 1200000 And Val(TxtFld11.Text) <= 1500000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1200000) * 0.2 + 90000), "0.00")
            ElseIf Val(TxtFld11.Text) > 1500000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1500000) * 0.3 + 150000), "0.00")
            End If

            Label45_Click(BtnOKChapVIA80c, New EventArgs())

            Button6_Click(Button6, New EventArgs())
            Button11_Click(Button11, New EventArgs())

            Exit Sub
        End If
        'if new tax regime 2020 is selected then it will go the below condition
        If ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2020 Then

            If Val(TxtFld11.Text) <= 250000 Then
                TxtFld12.Text = "0"
            ElseIf Val(TxtFld11.Text) > 250000 And Val(TxtFld11.Text) <= 500000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 250000) * 0.05), "0.00")
            ElseIf Val(TxtFld11.Text) > 500000 And Val(TxtFld11.Text) <= 750000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 500000) * 0.1 + 12500), "0.00")
            ElseIf Val(TxtFld11.Text) > 750000 And Val(TxtFld11.Text) <= 1000000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 750000) * 0.15 + 37500), "0.00")
            ElseIf Val(TxtFld11.Text) > 1000000 And Val(TxtFld11.Text) <= 1250000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1000000) * 0.2 + 75000), "0.00")
            ElseIf Val(TxtFld11.Text) > 1250000 And Val(TxtFld11.Text) <= 1500000 Then
                ' For an income of 1300000: (1300000 - 1250000) * 0.25 + 125000 = 137500.00.
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1250000) * 0.25 + 125000), "0.00")
            ElseIf Val(TxtFld11.Text) > 1500000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1500000) * 0.3 + 187500), "0.00")
            End If
            ' This is the last block, so it has no Exit Sub. It calls only Label45_Click and
            ' Button11_Click.
            Label45_Click(BtnOKChapVIA80c, New EventArgs())
            Button11_Click(Button11, New EventArgs())
        End If

    End Sub

    Private Sub PictureBox1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseHover
        ' The tooltip appears only while StopshowingTooltip is True. It shows the Tag text after
        ' SetWidth has wrapped it, with 4000 as the display duration.
        If StopshowingTooltip = True Then tl.Show(SetWidth(Convert.ToString(PictureBox1.Tag)), PictureBox1, 4000)
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        If StopshowingTooltip = True Then tl.Show(SetWidth(Convert.ToString(PictureBox1.Tag)), PictureBox1, 4000)
    End Sub
    ''' <summary>
    ''' Breaks text longer than 80 characters into lines at spaces. Shorter text is returned
    ''' unchanged.
    ''' </summary>
    Function SetWidth(ByVal strtext As String) As String
        'rULE of Tool tip is 80 character + 2 Enter half character +special space character
        Dim haltdesignation As String = ""
        Dim tempwordsum As String = ""
        Dim splitarray As String
        If strtext.Length > 80 Then
            ' The word that pushes a line past 80 characters stays on that line, so a line can be
            ' longer than 80. For example, a 78-character run plus a 5-letter word plus a space
            ' makes an 84-character line. Each word keeps a trailing space, and repeated spaces
            ' produce empty words that still add a space.
            For Each splitarray In strtext.Split(Convert.ToChar(" "))
                tempwordsum = tempwordsum + splitarray + " "
                If tempwordsum.Length > 80 Then
                    haltdesignation = haltdesignation + tempwordsum + Environment.NewLine
                    tempwordsum = ""
                End If
            Next
            ' Appends whatever is left over after the last break, so the final short line is not
            ' lost.
            haltdesignation = haltdesignation + tempwordsum
        Else
            haltdesignation = strtext
        End If
        strtext = haltdesignation
        Return strtext
    End Function

    Private Sub timerRezemeChanged_Tick(sender As Object, e As EventArgs) Handles timerRezemeChanged.Tick
        ' The timer switches itself off first, so each start runs exactly one recalculation.
        timerRezemeChanged.Enabled = False
        Label45_Click(BtnOKChapVIA80c, New EventArgs())
        CalcTaxDeposit()
        UpdateTDSDetails()
    End Sub

    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        ' Any key pressed in the name box clears the form's fields through ClearTextField.
        ClearTextField()
    End Sub
End Class
