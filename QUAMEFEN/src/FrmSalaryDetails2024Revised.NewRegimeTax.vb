' Works out tax on the amount in TxtFld11 under a slab table picked by financial year when
' ObjSalaryRevised.regime115BAC is True, and writes it to TxtFld12. It then runs the form's own
' click handlers so deductions and totals are worked out again from that figure.
' TaxCalNewRegime2020 also switches three deduction fields on or off for 2023 onward. SetWidth
' wraps long tooltip text for the help picture box. A one-shot timer reruns the deduction and
' deposit steps, and any key press in txtName clears the fields.
Partial Public Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub TaxCalNewRegime2020()

        ' Deductee data for empid is loaded first, so the regime flag and fields read below are
        ' current.
        GetDeducteeData(empid)

        ' Zeroing uses the enabled state from the last pass, before it is set again below. So a
        ' field that was locked adds nothing to this run, even if it is unlocked now.
        If TxtFld4c.Enabled = False Then TxtFld4c.Text = "0"
        If TxtFld4b.Enabled = False Then TxtFld4b.Text = "0"
        If TxtFld337A.Enabled = False Then TxtFld337A.Text = "0"

        ' From 2023 on, these three fields can be edited only when the regime flag is False.
        If gCurrentFinyear >= 2023 Then
            If ObjSalaryRevised.regime115BAC = False Then
                TxtFld337A.Enabled = True
                TxtFld4c.Enabled = True
                TxtFld4b.Enabled = True
            Else
                TxtFld337A.Enabled = False
                TxtFld4c.Enabled = False
                TxtFld4b.Enabled = False
            End If
        End If

        ' Branches are tested newest year first, so the first matching ">=" wins. For example,
        ' year 2024 fails ">= 2025" and uses the 2024 table. Val reads the leading number in the
        ' text, so non-numeric text counts as 0 and falls into the nil slab.
        If ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2025 Then

            ' Ranges in this table share their end points, so the earlier branch takes a boundary.
            ' For example, 800000 gives (800000-400000)*0.05 = 20000.00.
            If Val(TxtFld11.Text) <= 400000 Then

                TxtFld12.Text = "0"

            ElseIf Val(TxtFld11.Text) >= 400000 And Val(TxtFld11.Text) <= 800000 Then

                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 400000) * 0.05), "0.00")

            ElseIf Val(TxtFld11.Text) >= 800000 And Val(TxtFld11.Text) <= 1200000 Then

                ' Example: 1000000 gives (1000000-800000)*0.1+20000 = 40000.00. The added constant
                ' is the full tax of the slabs below.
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


            ' These handlers run in this order after TxtFld12 is set, so later steps see the new
            ' slab tax.
            Call Label45_Click(BtnOKChapVIA80c, New EventArgs) ' ok whia deduction
            Call Button6_Click(Button6, New EventArgs) ' aut
            Call Button11_Click(Button11, New EventArgs) ' cal


        ElseIf ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2024 Then
            ' Example for the 2024 table: 800000 gives (800000-700000)*0.1+20000 = 30000.00.
            If Val(TxtFld11.Text) <= 300000 Then

                TxtFld12.Text = "0"

            ElseIf Val(TxtFld11.Text) > 300000 And Val(TxtFld11.Text) <= 700000 Then

                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 300000) * 0.05), "0.00")

            ElseIf Val(TxtFld11.Text) > 700000 And Val(TxtFld11.Text) <= 1000000 Then

                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 700000) * 0.1 + 20000), "0.00")

            ElseIf Val(TxtFld11.Text) > 1000000 And Val(TxtFld11.Text) <= 1200000 Then

                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1000000) * 0.15 + 50000), "0.00")

            ElseIf Val(TxtFld11.Text) > 1200000 And Val(TxtFld11.Text) <= 1500000 Then

                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1200000) * 0.2 + 80000), "0.00")

            ElseIf Val(TxtFld11.Text) > 1500000 Then

                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1500000) * 0.3 + 140000), "0.00")

            End If

            Call Label45_Click(BtnOKChapVIA80c, New EventArgs) ' ok whia deduction
            Call Button6_Click(Button6, New EventArgs) ' aut
            Call Button11_Click(Button11, New EventArgs) ' cal


        ElseIf ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2023 Then

            ' Example for the 2023 table: 1000000 gives (1000000-900000)*0.15+45000 = 60000.00.
            If Val(TxtFld11.Text) <= 300000 Then

                TxtFld12.Text = "0"

            ElseIf Val(TxtFld11.Text) > 300000 And Val(TxtFld11.Text) <= 600000 Then

                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 300000) * 0.05), "0.00")

            ElseIf Val(TxtFld11.Text) > 600000 And Val(TxtFld11.Text) <= 900000 Then

                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 600000) * 0.1 + 15000), "0.00")

            ElseIf Val(TxtFld11.Text) > 900000 And Val(TxtFld11.Text) <= 1200000 Then

                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 900000) * 0.15 + 45000), "0.00")

            ElseIf Val(TxtFld11.Text) > 1200000 And Val(TxtFld11.Text) <= 1500000 Then

                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1200000) * 0.2 + 90000), "0.00")

            ElseIf Val(TxtFld11.Text) > 1500000 Then

                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1500000) * 0.3 + 150000), "0.00")

            End If

            Call Label45_Click(BtnOKChapVIA80c, New EventArgs) ' ok whia deduction
            Call Button6_Click(Button6, New EventArgs) ' aut
            Call Button11_Click(Button11, New EventArgs) ' cal

        ElseIf ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2020 Then

            ' Used for years 2020 to 2022. If the flag is False or the year is before 2020, no
            ' branch runs and TxtFld12 keeps its value. Example: 1300000 gives
            ' (1300000-1250000)*0.25+125000 = 137500.00.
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

                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1250000) * 0.25 + 125000), "0.00")

            ElseIf Val(TxtFld11.Text) > 1500000 Then

                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1500000) * 0.3 + 187500), "0.00")

            End If

            Call Label45_Click(BtnOKChapVIA80c, New EventArgs) ' ok whia deduction
            ' Button6_Click is not called in this branch, unlike the newer year branches.
            Call Button11_Click(Button11, New EventArgs) ' cal 
        End If

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        If StopshowingTooltip = True Then
            ' The same wrapped text from the Tag is shown for 4000 ms, both on click and on hover.
            tl.Show(SetWidth(Convert.ToString(PictureBox1.Tag)), PictureBox1, 4000)
        End If
    End Sub

    Private Sub PictureBox1_MouseHover(sender As Object, e As EventArgs) Handles PictureBox1.MouseHover
        If StopshowingTooltip = True Then
            tl.Show(SetWidth(Convert.ToString(PictureBox1.Tag)), PictureBox1, 4000)
        End If
    End Sub

    ''' <summary>
    ''' Text of 80 characters or fewer comes back unchanged. Longer text is split on spaces, with
    ''' each word and a space added to a buffer. A line break is added once the buffer goes past 80
    ''' characters. So lines may run over 80, a single long word is never broken, and wrapped output
    ''' keeps a trailing space.
    ''' </summary>
    Public Function SetWidth(ByVal strtext As String) As String
        Dim c As String = ""
        Dim n As String = ""

        If strtext.Length > 80 Then


            Dim numbers() As String = strtext.Split(Convert.ToChar(" "))

            For Each n1 As String In numbers

                n = n & n1 & " "

                If n.Length > 80 Then
                    c = c & n & Environment.NewLine
                    n = ""
                End If

            Next

            ' Whatever is left in the buffer is added with no line break after it.
            c = c & n

        Else
            c = strtext
        End If

        strtext = c

        Return strtext
    End Function

    Private Sub timerRezemeChanged_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerRezemeChanged.Tick
        ' The timer turns itself off first, so each time it is enabled the work runs just once.
        timerRezemeChanged.Enabled = False
        ' The deduction handler runs before the deposit and TDS updates, so they use its results.
        Label45_Click(BtnOKChapVIA80c, New EventArgs)

        CalcTaxDeposit()
        UpdateTDSDetails()

    End Sub

    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        ' Every key press clears the fields, including keys that do not change the name.
        ClearTextField()
    End Sub
End Class
