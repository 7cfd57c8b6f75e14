' Handles part of the salary-details form: picking a deductee and filling the form from a data
' reader, keeping the whole-tax and balance boxes in step when the tax-deposit amount is
' overridden, blocking or committing certain deduction choices in the DgvChapterVIA80C and
' DgvChapterVIAOthers grids, and computing slab tax when SalaryObject.regime115BAC is set. Values
' move from the text boxes into SalaryObject fields, which these handlers share. Choosing a
' deductee sets CmbYesNo, and its change handler resets and recalculates tax and, for regime115BAC
' from year 2020, calls TaxCalNewRegime2020. Option Compare Text makes every = string comparison
' here case-insensitive.
Option Compare Text
Imports DataAccessLayer
Imports GenricClass
Imports System.Management
Partial Public Class FrmSalaryDetails2021
    Inherits Telerik.WinControls.UI.RadForm

#Region "Declaration"

#Region "Public Variables"
#End Region
#Region "Others"

#End Region
#End Region

    ''' <summary>
    ''' Val keeps only the leading numeric part, so text like "12abc" stores 12 and empty or
    ''' non-numeric text stores 0.
    ''' </summary>
    Private Sub TxtFld17_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SalaryObject.fld17 = Val(TxtFld17.Text)
    End Sub

    Private Sub txtFld16Edit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFld16Edit.KeyPress
        DecimalValidsal(CType(sender, Telerik.WinControls.UI.RadTextBox), e)
    End Sub


    Private Sub txtFld16Edit_TextChanged(sender As Object, e As EventArgs) Handles txtFld16Edit.TextChanged

        ' An empty override falls back to the amount from SalaryObject.getTaxDeposit(False); any
        ' other text is copied as-is into TxtFld16.
        If (txtFld16Edit.Text.Trim = "") Then
            TxtFld16.Text = SalaryObject.getTaxDeposit(False)
        Else
            TxtFld16.Text = txtFld16Edit.Text
        End If
        ' Whole tax is tax deducted plus TxtFld16, and TxtFld17 is TxtFld15 minus that total; e.g.
        ' txtTaxDed 5000 and TxtFld16 12000 give 17000.00, and with TxtFld15 at 20000 TxtFld17
        ' becomes 3000.00.
        txtWholeTax.Text = Format((Val(txtTaxDed.Text) + Val(TxtFld16.Text)), "0.00")
        TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
        ' Val of an empty override is 0, so fld16Edit is 0 whenever the fallback deposit amount is
        ' in use.
        SalaryObject.fld16Edit = Val(txtFld16Edit.Text)
        SalaryObject.TotTaxDed = Val(txtWholeTax.Text)
    End Sub

    Private Sub TxtEcess_Leave(sender As Object, e As EventArgs) Handles TxtFld1a.Leave, TxtFld2.Leave, TxtFld6.Leave, TxtFld7.Leave, TxtFld8.Leave, TxtFld10.Leave, TxtFld11.Leave, TxtFld12.Leave, TxtFld1c.Leave, TxtFld15.Leave, TxtFld16.Leave, TxtFld17.Leave, TxtFld1b.Leave, TxtFld4b.Leave, TxtFld4c.Leave, TxtFld13III.Leave, TxtSHEC.Leave, TxtSurcharge.Leave, TxtFld337A.Leave, RadTextBox1.Leave, txtHPIncome.Leave, txtOtherSource1922B.Leave

    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim DeducteeDetailsDR As OleDb.OleDbDataReader = Nothing
        Try
            ' The form code is switched to 24QE only around the search dialog and set back to 24Q
            ' once it returns.
            gCurrentFormCode = "24QE"
            FrmSearchDeductee.ShowDialog(Me)
            gCurrentFormCode = "24Q"
            Dim Gender As Integer
            ' Nothing on the form changes when My.Settings.G_DeducteeID is empty after the dialog.
            If My.Settings.G_DeducteeID <> "" Then
ReadDeductee:
                DeducteeDetailsDR = SalaryObject.getDeducteeDR(My.Settings.G_DeducteeID, False)
                If Not DeducteeDetailsDR Is Nothing Then
                    If DeducteeDetailsDR.HasRows Then
                        DeducteeDetailsDR.Read()
                        ' If reading RecState throws, the reader is closed, the row's RecState is
                        ' set to 1 with single quotes in the ID doubled for the SQL literal, and
                        ' control jumps back to ReadDeductee to open a fresh reader on the updated
                        ' row.
                        Try
                            RecState = Convert.ToString(DeducteeDetailsDR.Item("RecState"))
                        Catch ex As Exception
                            DeducteeDetailsDR.Close()
                            ClsDLDataManager.executequery("UPDATE DeducteeMaster SET RecState=1 WHERE DeducteeID='" + Replace(My.Settings.G_DeducteeID, "'", "''") + "'", True)
                            GoTo ReadDeductee
                        End Try
                        empid = My.Settings.G_DeducteeID
                        SalaryObject.Empid = My.Settings.G_DeducteeID
                        Gender = Val(Convert.ToString(DeducteeDetailsDR.Item("Gender")))
                        txtName.Text = Convert.ToString(DeducteeDetailsDR.Item("FirstName"))
                        TxtPAN.Text = Convert.ToString(DeducteeDetailsDR.Item("PAN"))
                        RecState = Convert.ToString(DeducteeDetailsDR.Item("RecState"))
                        ' An empty joining date, and a DBNull or empty birth date, fall back to
                        ' the fixed 1900 value instead of failing the conversion.
                        SalaryObject.DateOfjoin = If(Convert.ToString(DeducteeDetailsDR.Item("DateOfJoining")).Trim = "", CDate("01-01-1900"), _
                                                      Convert.ToDateTime(DeducteeDetailsDR.Item("DateOfJoining")))
                        DateTimePickerDOB.Value = IIf(IsDBNull(DeducteeDetailsDR.Item("DateofBirth")), CDate("1-jan-1900"), _
                                                      (IIf(Convert.ToString(DeducteeDetailsDR.Item("DateofBirth")).Trim <> "", _
                                                      DeducteeDetailsDR.Item("DateofBirth"), CDate("1-jan-1900"))))
                        ' Any Gender other than 0 or 1, e.g. 2 or -1, selects index 0.
                        CmbGender.SelectedIndex = IIf(Gender < 0 Or Gender > 1, 0, Gender)
                        ' Under Option Compare Text these placeholder matches ignore case; a
                        ' placeholder selects index 0, which CmbYesNo_SelectedIndexChanged turns
                        ' into PanFur = True when it is not gated off, and a real PAN selects
                        ' index 1.
                        If TxtPAN.Text = "PANNOTAVBL" Or TxtPAN.Text = "PANINVALID" Or TxtPAN.Text = "PANAPPLIED" Then
                            CmbYesNo.SelectedIndex = 0
                        Else
                            CmbYesNo.SelectedIndex = 1
                        End If

                        ' Empid is assigned again just before the two SalaryObject getters so they
                        ' run with the selected ID set.
                        SalaryObject.Empid = empid
                        TxtFld16.Text = SalaryObject.getTaxDeposit(False)
                        TxtFld1a.Text = SalaryObject.getAmountOfPayment(False)
                        DeducteeDetailsDR.Close()
                        ' Returning here skips the fallback below; the Finally still runs but
                        ' finds the reader already closed.
                        Exit Sub
                    End If
                End If
                ' Reached when no reader or no row came back for the ID: birth date falls back to
                ' the 1900 value and gender to index 0, while the other boxes keep their previous
                ' values.
                DateTimePickerDOB.Value = CDate("01-01-1900")
                CmbGender.SelectedIndex = 0
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        Finally
            ' Closes the reader on the exception path and on the no-row path, where it was opened
            ' but never closed inside the Try.
            If DeducteeDetailsDR IsNot Nothing AndAlso Not DeducteeDetailsDR.IsClosed Then
                DeducteeDetailsDR.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Choosing the item whose trimmed text matches "National saving certificate (IX issue)" in any
    ''' case is cancelled and the editor is put back on its first item, so that entry can never stay
    ''' selected.
    ''' </summary>
    Private Sub Cmb80c_SelectedIndexChanging(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs)
        Dim ddS_Text As String = ""
        ddS_Text = DirectCast(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Items(e.Position).Text
        Dim s80C_Upper As String = ddS_Text.Trim.ToUpper
        If s80C_Upper = "National saving certificate (IX issue)".ToUpper Then

            e.Cancel = True
            DirectCast(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).SelectedIndex = 0
            DirectCast(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Text = DirectCast(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Items(0).Text
        End If
    End Sub

    Private Sub CmbDsc80C_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ddS_Text As String = ""
        ddS_Text = DirectCast(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Text
        Dim s80C_Upper As String = ddS_Text.Trim.ToUpper
        If s80C_Upper = "National saving certificate (IX issue)".ToUpper Then
            ' Only for years below 2013 is the 80C grid's edit committed when that item is shown;
            ' later years do nothing.
            Select Case gCurrentFinyear
                Case Is < 2013
                    DgvChapterVIA80C.EndEdit()
                Case Else

            End Select
        End If
    End Sub

    Private Sub CmbDsc80TTA_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ddS_Text As String = ""
        ddS_Text = DirectCast(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Text
        Dim s80C_Upper As String = ddS_Text.Trim.ToUpper
        ' Either deduction text commits the DgvChapterVIAOthers edit only for years below 2012;
        ' for later years the handler has no effect.
        If s80C_Upper = "Deduction under section 80TTA".ToUpper OrElse s80C_Upper = "Deduction under section 80GGA".ToUpper Then
            Select Case gCurrentFinyear
                Case Is < 2012
                    DgvChapterVIAOthers.EndEdit()
                Case Else

            End Select
        End If
    End Sub
    Private Sub CmbYesNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbYesNo.SelectedIndexChanged 'changes- pan validation
        ' Nothing runs while fetchingdata is True; when CmbLoadType is True the PAN flag and TDS
        ' refresh are skipped but the regime recalculation below still runs.
        If fetchingdata = False Then
            If CmbLoadType = False Then
                ' PanFur becomes False only for index 1; index 0 or no selection (-1) gives True.
                SalaryObject.PanFur = IIf(CmbYesNo.SelectedIndex = 1, False, True)
                TaxCalReset()
                UpdateTDSDetails()
            End If
            If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
                TaxCalNewRegime2020()
            End If
        End If
        'calculation for new regime from 2020-21
    End Sub
    ''' <summary>
    ''' Clamps to a floor of zero: -5 gives 0, 0 gives 0, 1250.5 stays 1250.5.
    ''' </summary>
    Public Function IsLessthanZero(ByVal value As Double) As Double
        'Fix for Case the value is less than zero
        IsLessthanZero = IIf(Val(value) <= 0, 0, value)
    End Function

    ''' <summary>
    ''' Branches are tested from the highest year threshold down, so a year of 2026 uses the first
    ''' branch and 2022 the last; with regime115BAC False or a year below 2020 nothing is
    ''' recalculated. Each branch writes the slab tax for TxtFld11 into TxtFld12, then calls
    ''' Label45_Click and, unless ChangingNewRegimeOption is True, Button6_Click and Button11_Click
    ''' in that order.
    ''' </summary>
    Public Sub TaxCalNewRegime2020()
        If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2025 Then
            ' Each band adds its rate on the part above its lower edge to the full tax of the
            ' bands below; e.g. 1000000 gives (1000000 - 800000) * 0.1 + 20000 = 40000.00. At an
            ' exact edge such as 800000 the earlier band wins, and both formulas give 20000 there.
            If Val(TxtFld11.Text) <= 400000 Then
                TxtFld12.Text = "0"
            ElseIf Val(TxtFld11.Text) >= 400000 And Val(TxtFld11.Text) <= 800000 Then
                TxtFld12.Text = Format(IsLessthanZero((Val(TxtFld11.Text) - 400000) * 0.05), "0.00")
            ElseIf Val(TxtFld11.Text) >= 800000 And Val(TxtFld11.Text) <= 1200000 Then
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
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs())
            ' Setting ChangingNewRegimeOption to True skips the two button handlers but not the
            ' Label45_Click call above.
            If ChangingNewRegimeOption = False Then
                Button6_Click(Button6, New System.EventArgs())
                Button11_Click(Button11, New System.EventArgs())
            End If
        ElseIf SalaryObject.regime115BAC = True And gCurrentFinyear >= 2024 Then
            ' The constants are running totals: 20000 = 400000 * 0.05, 50000 = 20000 + 300000 *
            ' 0.1, 80000 = 50000 + 200000 * 0.15, 140000 = 80000 + 300000 * 0.2; e.g. 1300000
            ' gives 100000 * 0.2 + 80000 = 100000.00.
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
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs())
            If ChangingNewRegimeOption = False Then
                Button6_Click(Button6, New System.EventArgs())
                Button11_Click(Button11, New System.EventArgs())
            End If
        ElseIf SalaryObject.regime115BAC = True And gCurrentFinyear >= 2023 Then
            ' Same running-total scheme with 300000-wide bands giving 15000, 45000, 90000 and
            ' 150000; e.g. 700000 gives 100000 * 0.1 + 15000 = 25000.00.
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
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs())
            If ChangingNewRegimeOption = False Then
                Button6_Click(Button6, New System.EventArgs())
                Button11_Click(Button11, New System.EventArgs())
            End If
        ElseIf SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
            ' Uses 250000-wide bands up to 1500000; e.g. 600000 gives 100000 * 0.1 + 12500 =
            ' 22500.00, and 2000000 gives 500000 * 0.3 + 187500 = 337500.00.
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
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs())
            If ChangingNewRegimeOption = False Then
                Button6_Click(Button6, New System.EventArgs())
                Button11_Click(Button11, New System.EventArgs())
            End If
        End If
    End Sub
End Class
