' Handles tax on the alternative regime and related helpers for the salary form.
' TaxCalNewRegime2020 refreshes data for empid and sets whether three deduction fields are open
' based on gCurrentFinyear and regime115BAC. It then turns the income in TxtFld11 into tax in
' TxtFld12 using a slab table picked by year, and re-runs other form handlers so dependent totals
' follow. The timer tick runs a shorter version of that chain once. The remaining members wrap
' tooltip text for PictureBox1 and clear fields when a key is pressed in txtName.
Partial Public Class FrmSalaryDetails2018Revised
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub TaxCalNewRegime2020()

        ' GetDeducteeData(empid) runs before any field is read, so whatever it sets is in place
        ' for the checks below.
        GetDeducteeData(empid)

        ' Zeroing uses the enabled state from before the toggling further down, so a field
        ' disabled during this call keeps its text until the next call.
        If TxtFld4c.Enabled = False Then
            TxtFld4c.Text = "0"
        End If


        If TxtFld4b.Enabled = False Then
            TxtFld4b.Text = "0"
        End If
        If TxtFld337A.Enabled = False Then
            TxtFld337A.Text = "0"
        End If

        ' From 2023 on, the three fields are open only when regime115BAC is False.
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



        ' Years are tested newest first (2024, 2023, 2020), so each year falls into the latest
        ' table it qualifies for. If the flag is False or the year is before 2020, TxtFld12 is
        ' left unchanged.
        If ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2024 Then
            ' Val returns 0 for non-numeric text, so a blank or invalid income lands in this
            ' zero-tax band.
            If Val(TxtFld11.Text) <= 300000 Then
                TxtFld12.Text = 0
            ElseIf Val(TxtFld11.Text) > 300000 And Val(TxtFld11.Text) <= 700000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 300000) * 0.05), "0.00")
            ElseIf Val(TxtFld11.Text) > 700000 And Val(TxtFld11.Text) <= 1000000 Then
                ' Each added constant is the tax already owed on the lower slabs. For example,
                ' 400000 at 5% is 20000, so an income of 800000 gives 100000 × 0.1 + 20000 =
                ' 30000.00.
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 700000) * 0.1 + 20000), "0.00")
            ElseIf Val(TxtFld11.Text) > 1000000 And Val(TxtFld11.Text) <= 1200000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1000000) * 0.15 + 50000), "0.00")
            ElseIf Val(TxtFld11.Text) > 1200000 And Val(TxtFld11.Text) <= 1500000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1200000) * 0.2 + 80000), "0.00")
            ElseIf Val(TxtFld11.Text) > 1500000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1500000) * 0.3 + 140000), "0.00")

            End If
            ' Handlers are called directly with their own control as sender, which re-runs their
            ' recalculation without a click.
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs())
            Button6_Click(Button6, New System.EventArgs())
            Button11_Click(Button11, New System.EventArgs())
        ElseIf ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2023 Then
            If Val(TxtFld11.Text) <= 300000 Then
                TxtFld12.Text = 0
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
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs())
            Button6_Click(Button6, New System.EventArgs())
            Button11_Click(Button11, New System.EventArgs())

        ElseIf ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2020 Then
            ' The 2020 table has six taxed bands. For example, 1300000 gives 50000 × 0.25 + 125000
            ' = 137500.00.
            If Val(TxtFld11.Text) <= 250000 Then
                TxtFld12.Text = 0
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
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs())
            ' Unlike the later-year branches, this branch does not call Button6_Click.
            Button11_Click(Button11, New System.EventArgs())
        End If

    End Sub


    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' The tooltip shows only while StopshowingTooltip is True, and it closes after 4000 ms.
        If StopshowingTooltip = True Then
            tl.Show(SetWidth(Convert.ToString(PictureBox1.Tag)), PictureBox1, 4000)
        End If
    End Sub

    Private Sub PictureBox1_MouseHover(sender As Object, e As EventArgs) Handles PictureBox1.MouseHover
        If StopshowingTooltip = True Then
            tl.Show(SetWidth(Convert.ToString(PictureBox1.Tag)), PictureBox1, 4000)
        End If

    End Sub
    ''' <summary>
    ''' Text of 80 characters or fewer is returned as is. Longer text is rebuilt word by word, and a
    ''' line break is added only after a line grows past 80, so lines can run over 80.
    ''' </summary>
    Function SetWidth(strtext As String) As String
        Dim Newtext As String = ""
        Dim txt1 As String = ""
        If strtext.Length > 80 Then

            Dim str1() As String
            str1 = strtext.Split(Convert.ToChar(" "))
            For Each names In str1
                txt1 = txt1 + names + " "
                If txt1.Length > 80 Then
                    Newtext = Newtext + txt1 + Environment.NewLine
                    txt1 = ""
                End If

            Next
            ' The leftover words are appended without a line break. Every word keeps a trailing
            ' space, so wrapped output ends with a space.
            Newtext = Newtext + txt1
        Else
            Newtext = strtext
        End If
        strtext = Newtext
        Return strtext
    End Function
    Private Sub timerRezemeChanged_Tick(sender As Object, e As EventArgs) Handles timerRezemeChanged.Tick
        ' The timer is stopped first, so each time it is enabled the recalculation runs once.
        timerRezemeChanged.Enabled = False
        Label45_Click(BtnOKChapVIA80c, New System.EventArgs())
        CalcTaxDeposit()
        UpdateTDSDetails()


    End Sub

    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        ' Every key press here, including navigation keys, calls ClearTextField.
        ClearTextField()

    End Sub
End Class
