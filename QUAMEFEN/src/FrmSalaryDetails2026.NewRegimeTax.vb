' Salary-detail form events: an override of the deposited tax, loading a picked deductee into the
' form and SalaryObject, guards on Chapter VI-A dropdown items, and the new-regime slab tax. A PAN
' change or regime recalculation writes tax into TxtFld12 and then calls other handlers
' (Label45_Click, and Button6_Click and Button11_Click unless ChangingNewRegimeOption is set) so
' dependent totals follow. The handlers share SalaryObject, gCurrentFinyear and the fetchingdata,
' CmbLoadType and ChangingNewRegimeOption flags. Option Compare Text makes every string "=" here
' case-insensitive, so the PAN placeholder checks match in any case.
Option Compare Text

Imports System.Data.OleDb
Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

    'Value as bool to consider New Tax Regime INDIA , will either be New Tax Regime of Old Tax Regime
    ''' <summary>
    ''' A blank override falls back to the deposited tax from SalaryObject. TxtFld16 must be set
    ''' before the totals, because they read it back.
    ''' </summary>
    Private Sub txtFld16Edit_TextChanged(sender As Object, e As EventArgs) Handles txtFld16Edit.TextChanged
        ' A blank or all-space override shows the deposit from SalaryObject, so TxtFld16 is never
        ' left empty while the override is cleared.
        If txtFld16Edit.Text.Trim = "" Then
            TxtFld16.Text = SalaryObject.getTaxDeposit(False)
        Else
            TxtFld16.Text = txtFld16Edit.Text
        End If
        ' Whole tax adds three boxes, e.g. txtTaxDed 1000 + TxtFld16 2500 + TxtFld388A 0 gives
        ' "3500.00"; a non-numeric box counts as 0 through Val.
        txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text) + Val(TxtFld388A.Text), "0.00")
        ' Balance is TxtFld15 minus the whole tax, e.g. 5000 - 3500 = "1500.00". It is not
        ' floored, so an excess deduction shows as a negative value.
        TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
        ' This stores Val of the edit box, not of TxtFld16, so a blank override is saved as 0 even
        ' though TxtFld16 shows the deposit.
        SalaryObject.fld16Edit = Val(txtFld16Edit.Text)
        SalaryObject.TotTaxDed = Val(txtWholeTax.Text)
    End Sub

    Private Sub TxtEcess_Leave(sender As Object, e As EventArgs) Handles TxtFld1b.Leave, TxtFld2.Leave, TxtFld4b.Leave, TxtFld4c.Leave, _
        TxtFld6.Leave, TxtFld7.Leave, TxtFld8.Leave, TxtFld12.Leave, TxtFld11.Leave, TxtFld10.Leave, TxtFld1c.Leave, _
        TxtFld17.Leave, TxtFld16.Leave, TxtFld15.Leave, TxtFld13III.Leave, TxtSHEC.Leave, TxtSurcharge.Leave, _
        TxtFld337A.Leave, txtOtherSource1922B.Leave, RadTextBox1.Leave, txtHPIncome.Leave, TxtFld1a.Leave, TxtFld388A.Leave
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim data As OleDbDataReader = Nothing
        Try
            ' The form code is switched only while the search dialog is open and set back to "24Q"
            ' as soon as it returns.
            gCurrentFormCode = "24QE" ' for getting all Employee's
            FrmSearchDeductee.ShowDialog(Me)
            gCurrentFormCode = "24Q" ' for getting only Resident Employee's
            Dim gendertypeindian As Integer = 0
            ' The dialog reports the chosen deductee through My.Settings.G_DeducteeID. An empty
            ' value leaves the form unchanged.
            If My.Settings.G_DeducteeID = "" Then Exit Sub
            ' The loop ends once RecState can be read. If reading it throws, the reader is closed,
            ' the row's RecState is set to 1, and the row is fetched again.
            While True
                data = SalaryObject.getDeducteeDR(My.Settings.G_DeducteeID, False)
                ' With no row, only the birth date and gender are reset, to 1-Jan-1900 and the
                ' first gender item. Name and PAN keep their old values.
                If data Is Nothing OrElse Not data.HasRows Then
                    DateTimePickerDOB.Value = "01-01-1900"
                    CmbGender.SelectedIndex = 0
                    Exit Sub
                End If
                data.Read()
                Try
                    RecState = Convert.ToString(data("RecState"))
                    Exit While
                Catch ex As Exception
                    data.Close()
                    ' Single quotes in the ID are doubled so it stays a valid SQL literal.
                    ClsDLDataManager.executequery("UPDATE DeducteeMaster SET RecState=1 WHERE DeducteeID='" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'", True)
                End Try
            End While
            empid = My.Settings.G_DeducteeID
            SalaryObject.Empid = My.Settings.G_DeducteeID
            gendertypeindian = Val(Convert.ToString(data("Gender")))
            txtName.Text = Convert.ToString(data("FirstName"))
            TxtPAN.Text = Convert.ToString(data("PAN"))
            RecState = Convert.ToString(data("RecState"))
            ' A blank joining date is stored as 1-Jan-1900 rather than failing the date
            ' conversion.
            SalaryObject.DateOfjoin = If(Convert.ToString(data("DateOfJoining")).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(data("DateOfJoining")))
            ' A null or blank birth date also falls back to 1-Jan-1900.
            DateTimePickerDOB.Value = IIf(IsDBNull(data("DateofBirth")), CDate("1-jan-1900"), IIf(Convert.ToString(data("DateofBirth")).Trim <> "", data("DateofBirth"), CDate("1-jan-1900")))
            ' Only 0 and 1 are kept as gender indexes. Any other value, e.g. 2 or -1, selects
            ' index 0.
            CmbGender.SelectedIndex = IIf(gendertypeindian < 0 Or gendertypeindian > 1, 0, gendertypeindian)

            ' Any of the three PAN placeholders selects index 0; any other PAN selects index 1. If
            ' the index changes, CmbYesNo_SelectedIndexChanged can recalculate tax.
            If TxtPAN.Text = "PANNOTAVBL" Or TxtPAN.Text = "PANINVALID" Or TxtPAN.Text = "PANAPPLIED" Then
                CmbYesNo.SelectedIndex = 0
            Else
                CmbYesNo.SelectedIndex = 1
            End If
            SalaryObject.Empid = empid
            ' The deposit is written straight into TxtFld16, bypassing the txtFld16Edit override
            ' path.
            TxtFld16.Text = SalaryObject.getTaxDeposit(False)
            TxtFld1a.Text = SalaryObject.getAmountOfPayment(False)
            ' The reader is closed before the UPDATE below runs.
            data.Close()
            ' Saves the current cmbSpeciNonSpeci text on the chosen deductee, limited to the
            ' current organisation.
            If My.Settings.G_DeducteeID <> "" Then ClsDLDataManager.executequery("UPDATE DeducteeMaster SET SpeciNonSpeci='" & Replace(cmbSpeciNonSpeci.Text, "'", "''") & "' Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'", True)
            Exit Sub
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        Finally
            ' This runs on every exit, including the Exit Sub calls inside Try, so the reader is
            ' never left open.
            If data IsNot Nothing AndAlso Not data.IsClosed Then data.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Selecting the "National saving certificate (IX issue)" item is cancelled, and the editor is
    ''' put back on its first item.
    ''' </summary>
    Private Sub Cmb80c_SelectedIndexChanging(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs)
        Dim itemText As String = ""
        itemText = DirectCast(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Items(e.Position).Text
        Dim ItName As String = itemText.Trim.ToUpper()
        If ItName = "National saving certificate (IX issue)".ToUpper() Then
            e.Cancel = True
            DirectCast(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).SelectedIndex = 0
            DirectCast(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Text = DirectCast(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Items(0).Text
        End If
    End Sub

    ''' <summary>
    ''' For that same item, only financial years before 2013 commit the 80C grid edit. Later years
    ''' do nothing.
    ''' </summary>
    Private Sub CmbDsc80C_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim itemText As String = ""
        itemText = DirectCast(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Text
        Dim ItName As String = itemText.Trim.ToUpper()
        If ItName = "National saving certificate (IX issue)".ToUpper() Then
            Select Case gCurrentFinyear
                Case Is < 2013
                    DgvChapterVIA80C.EndEdit()
                Case Else

            End Select
        End If
    End Sub
    ''' <summary>
    ''' For 80TTA or 80GGA, only years before 2012 commit the other-deductions grid edit.
    ''' </summary>
    Private Sub CmbDsc80TTA_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim itemText As String = ""
        itemText = DirectCast(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Text
        Dim ItName As String = itemText.Trim.ToUpper()
        If ItName = "Deduction under section 80TTA".ToUpper() OrElse ItName = "Deduction under section 80GGA".ToUpper() Then
            Select Case gCurrentFinyear
                Case Is < 2012
                    DgvChapterVIAOthers.EndEdit()
                Case Else

            End Select
        End If
    End Sub
    Private Sub CmbYesNo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbYesNo.SelectedIndexChanged
        ' Nothing runs while fetchingdata is set, so loading a record does not trigger a
        ' recalculation.
        If Not fetchingdata Then
            If Not CmbLoadType Then
                ' Index 1 means a usable PAN, so PanFur is False. Index 0 (placeholder PAN) sets
                ' it True.
                SalaryObject.PanFur = IIf(CmbYesNo.SelectedIndex = 1, False, True)
                TaxCalReset()
                UpdateTDSDetails()
            End If
            ' The new-regime recalculation is not gated by CmbLoadType, so it still runs during a
            ' load-type change.
            If SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then
                TaxCalNewRegime2020()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clamps zero and negatives to 0; positive values pass through unchanged.
    ''' </summary>
    Public Function IsLessthanZero(ByVal value As Double) As Double
        If Val(value) <= 0 Then Return 0 Else Return value
    End Function

    ''' <summary>
    ''' The branches are tried from the newest year down and the first match wins, e.g. 2026 uses
    ''' the 2025 slabs. Each slab's fixed amount equals the full tax of all lower slabs, e.g. 400000
    ''' * 0.05 = 20000 for the 2025 table.
    ''' </summary>
    Public Sub TaxCalNewRegime2020()
        If SalaryObject.regime115BAC And gCurrentFinyear >= 2025 Then
            ' Slab edges belong to the lower slab, since its test comes first. E.g. 800000 gives
            ' (800000 - 400000) * 0.05 = 20000, the same as the next slab's base.
            If Val(TxtFld11.Text) <= 400000 Then
                TxtFld12.Text = "0"
            ElseIf Val(TxtFld11.Text) >= 400000 And Val(TxtFld11.Text) <= 800000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 400000) * 0.05), "0.00")
            ElseIf Val(TxtFld11.Text) >= 800000 And Val(TxtFld11.Text) <= 1200000 Then
                ' Example: 1000000 gives (1000000 - 800000) * 0.1 + 20000 = "40000.00".
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 800000) * 0.1 + 20000), "0.00")
            ElseIf Val(TxtFld11.Text) >= 1200000 And Val(TxtFld11.Text) <= 1600000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1200000) * 0.15 + 60000), "0.00")
            ElseIf Val(TxtFld11.Text) >= 1600000 And Val(TxtFld11.Text) <= 2000000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 1600000) * 0.2 + 120000), "0.00")
            ElseIf Val(TxtFld11.Text) >= 2000000 And Val(TxtFld11.Text) <= 2400000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 2000000) * 0.25 + 200000), "0.00")
            ElseIf Val(TxtFld11.Text) >= 2400000 Then
                ' Example: 3000000 gives (3000000 - 2400000) * 0.3 + 300000 = "480000.00".
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 2400000) * 0.3 + 300000), "0.00")
            End If

            ' This runs only after TxtFld12 is written, so the handlers read the new slab tax.
            Label45_Click(BtnOKChapVIA80c, New EventArgs)
            If Not ChangingNewRegimeOption Then
                Button6_Click(Button6, New EventArgs)
                Button11_Click(Button11, New EventArgs)
            End If
        ElseIf SalaryObject.regime115BAC And gCurrentFinyear >= 2024 Then
            ' 2024 slabs. Example: 900000 gives (900000 - 700000) * 0.1 + 20000 = "40000.00".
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
            Label45_Click(BtnOKChapVIA80c, New EventArgs)

            If Not ChangingNewRegimeOption Then
                Button6_Click(Button6, New EventArgs)
                Button11_Click(Button11, New EventArgs)
            End If
        ElseIf SalaryObject.regime115BAC And gCurrentFinyear >= 2023 Then
            ' 2023 slabs. Example: 1000000 gives (1000000 - 900000) * 0.15 + 45000 = "60000.00".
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
            Label45_Click(BtnOKChapVIA80c, New EventArgs)
            If Not ChangingNewRegimeOption Then
                Button6_Click(Button6, New EventArgs)
                Button11_Click(Button11, New EventArgs)
            End If
        ElseIf SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then
            ' 2020-2022 slabs in steps of 250000. Example: 800000 gives (800000 - 750000) * 0.15 +
            ' 37500 = "45000.00".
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
            Label45_Click(BtnOKChapVIA80c, New EventArgs)

            If Not ChangingNewRegimeOption Then
                Button6_Click(Button6, New EventArgs)
                Button11_Click(Button11, New EventArgs)
            End If
        End If
    End Sub

End Class
