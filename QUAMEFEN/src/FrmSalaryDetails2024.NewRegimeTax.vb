' Event handlers for a salary-details form. They keep the tax-deposit and net-tax boxes in step,
' load the chosen deductee's record from the database into the form, and limit certain deduction
' drop-down choices. They also compute slab tax (TxtFld12) from TxtFld11 using a different slab
' table for each financial-year range. Results are pushed into the shared SalaryObject and the
' gCurrentFinyear, fetchingdata and ChangingNewRegimeOption flags. Option Compare Text makes every
' plain string comparison in this file case-insensitive, including the PAN placeholder checks.
Option Compare Text

Imports Telerik.WinControls.UI
Imports System.Resources
Imports Telerik.WinControls
Imports DataAccessLayer

Partial Public Class FrmSalaryDetails2024
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub txtFld16Edit_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtFld16Edit.TextChanged
        ' A blank override falls back to SalaryObject.getTaxDeposit(False); any other text is
        ' copied into TxtFld16 unchanged.
        If txtFld16Edit.Text.Trim = "" Then
            TxtFld16.Text = SalaryObject.getTaxDeposit(False)
        Else
            TxtFld16.Text = txtFld16Edit.Text
        End If
        ' Val reads blank or non-numeric text as 0. For example, TaxDed 1000 plus TxtFld16 5000
        ' plus TxtFld388A 0 gives 6000.00; if TxtFld15 holds 8000, TxtFld17 becomes 2000.00.
        txtWholeTax.Text = Format((Val(txtTaxDed.Text) + Val(TxtFld16.Text) + Val(TxtFld388A.Text)), "0.00")
        TxtFld17.Text = Format((Val(TxtFld15.Text) - Val(txtWholeTax.Text)), "0.00")
        SalaryObject.fld16Edit = Val(txtFld16Edit.Text)
        SalaryObject.TotTaxDed = Val(txtWholeTax.Text)
    End Sub

    Private Sub TxtEcess_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles TxtFld1b.Leave, TxtFld2.Leave, TxtFld4b.Leave, TxtFld4c.Leave, TxtFld6.Leave, TxtFld7.Leave, TxtFld8.Leave, TxtFld12.Leave, TxtFld11.Leave, TxtFld10.Leave, TxtFld1c.Leave, TxtFld17.Leave, TxtFld16.Leave, TxtFld15.Leave, TxtFld13III.Leave, TxtSHEC.Leave, TxtSurcharge.Leave, TxtFld337A.Leave, txtOtherSource1922B.Leave, RadTextBox1.Leave, txtHPIncome.Leave, TxtFld1a.Leave, TxtFld388A.Leave
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        Dim dr As OleDb.OleDbDataReader = Nothing
        Try
            ' The form code is switched to "24QE" only while the search dialog is open, then set
            ' back to "24Q".
            gCurrentFormCode = "24QE"
            FrmSearchDeductee.ShowDialog(Me)
            gCurrentFormCode = "24Q"
            Dim gender As Integer = 0
            ' My.Settings.G_DeducteeID is read after the dialog closes; if it is empty, nothing is
            ' loaded.
            If My.Settings.G_DeducteeID <> "" Then
                Do
                    dr = SalaryObject.getDeducteeDR(My.Settings.G_DeducteeID, False)
                    ' When no record is found, the date of birth and gender are reset to their
                    ' defaults. Exit Sub still runs the Finally block.
                    If dr Is Nothing OrElse Not dr.HasRows Then
                        DateTimePickerDOB.Value = "01-01-1900"
                        CmbGender.SelectedIndex = 0
                        Exit Sub
                    End If
                    dr.Read()
                    ' If reading RecState throws, the reader is closed, RecState is set to 1 in
                    ' DeducteeMaster and the record is read again. Doubling single quotes keeps
                    ' the ID inside the SQL string literal.
                    Try
                        RecState = Convert.ToString(dr("RecState"))
                        Exit Do
                    Catch ex As Exception
                        dr.Close()
                        ClsDLDataManager.executequery("UPDATE DeducteeMaster SET RecState=1 WHERE DeducteeID='" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'", True)
                    End Try
                Loop

                empid = My.Settings.G_DeducteeID
                SalaryObject.Empid = My.Settings.G_DeducteeID
                gender = Val(Convert.ToString(dr("Gender")))
                txtName.Text = Convert.ToString(dr("FirstName"))
                TxtPAN.Text = Convert.ToString(dr("PAN"))

                RecState = Convert.ToString(dr("RecState"))
                ' A blank joining date is stored as 1 Jan 1900 rather than converted.
                SalaryObject.DateOfjoin = If(Convert.ToString(dr("DateOfJoining")).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(dr("DateOfJoining")))

                ' Both DBNull and blank text become 1 Jan 1900.
                DateTimePickerDOB.Value = IIf(IsDBNull(dr("DateofBirth")), CDate("1-jan-1900"), IIf(Convert.ToString(dr("DateofBirth")).Trim <> "", dr("DateofBirth"), CDate("1-jan-1900")))
                ' Only 0 and 1 are used as the gender index; any other value, including
                ' non-numeric text that Val reads as 0, selects index 0.
                CmbGender.SelectedIndex = IIf(gender < 0 Or gender > 1, 0, gender)

                ' Each of the three PAN placeholder values selects index 0, which
                ' CmbYesNo_SelectedIndexChanged turns into SalaryObject.PanFur = True.
                If TxtPAN.Text = "PANNOTAVBL" Or TxtPAN.Text = "PANINVALID" Or TxtPAN.Text = "PANAPPLIED" Then
                    CmbYesNo.SelectedIndex = 0
                Else
                    CmbYesNo.SelectedIndex = 1
                End If
                SalaryObject.Empid = empid
                TxtFld16.Text = SalaryObject.getTaxDeposit(False)
                TxtFld1a.Text = SalaryObject.getAmountOfPayment(False)
                dr.Close()
                If My.Settings.G_DeducteeID <> "" Then
                    ' The current cmbSpeciNonSpeci text is saved for this deductee within the
                    ' current organisation, with quotes doubled in every value.
                    ClsDLDataManager.executequery("UPDATE DeducteeMaster SET SpeciNonSpeci='" & Replace(cmbSpeciNonSpeci.Text, "'", "''") & "' Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'", True)
                End If
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button1, Nothing)
        Finally
            ' Closes the reader on every path, including the early Exit Sub and errors shown by
            ' ShowMessage.
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
        End Try
    End Sub

    Private Sub Cmb80c_SelectedIndexChanging(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs)
        Dim check As String = ""
        ' Reads the text of the item about to be selected, so the change can be cancelled before
        ' it takes effect.
        check = CType(CType(sender, RadDropDownListEditorElement).Items.Item(e.Position), RadListDataItem).Text
        Dim cc As String = check.Trim.ToUpper
        ' Choosing this certificate item is refused and the editor goes back to its first item.
        If cc = "National saving certificate (IX issue)".ToUpper Then
            e.Cancel = True
            CType(sender, RadDropDownListEditorElement).SelectedIndex = 0
            CType(sender, RadDropDownListEditorElement).Text = CType(sender, RadDropDownListEditorElement).Items.Item(0).Text
        End If
    End Sub


    Private Sub CmbDsc80C_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim check As String = ""
        check = CType(sender, RadDropDownListEditorElement).Text
        Dim cc As String = check.Trim.ToUpper
        If cc = "National saving certificate (IX issue)".ToUpper Then
            ' The pending grid edit is committed only for financial years before 2013.
            Select Case gCurrentFinyear
                Case Is < 2013
                    DgvChapterVIA80C.EndEdit()
            End Select
        End If
    End Sub


    Private Sub CmbDsc80TTA_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim check As String = ""
        check = CType(sender, RadDropDownListEditorElement).Text
        Dim cc As String = check.Trim.ToUpper
        If cc = "Deduction under section 80TTA".ToUpper OrElse cc = "Deduction under section 80GGA".ToUpper Then
            Select Case gCurrentFinyear
                ' This commit happens only for financial years before 2012.
                Case Is < 2012
                    DgvChapterVIAOthers.EndEdit()
            End Select
        End If
    End Sub

    Private Sub CmbYesNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CmbYesNo.SelectedIndexChanged
        ' Nothing runs while fetchingdata is True.
        If fetchingdata = False Then
            If CmbLoadType = False Then
                ' Index 1 (Yes) gives PanFur False and index 0 gives True. This step and the TDS
                ' refresh are skipped when CmbLoadType is True, but the regime recalculation below
                ' still runs.
                SalaryObject.PanFur = IIf(CmbYesNo.SelectedIndex = 1, False, True)
                TaxCalReset()
                UpdateTDSDetails()
            End If

            If SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then
                TaxCalNewRegime2020()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Zero and negative amounts become 0; positive amounts are returned unchanged.
    ''' </summary>
    Public Function IsLessthanZero(value As Double) As Double
        If Val(value) <= 0 Then
            Return 0
        End If
        Return value
    End Function

    ''' <summary>
    ''' Picks one slab table by year, checking the newest range first so each year matches only one
    ''' branch. Each fixed addition is the total tax of all lower slabs. If regime115BAC is False or
    ''' the year is before 2020, TxtFld12 is left unchanged and nothing else is called.
    ''' </summary>
    Public Sub TaxCalNewRegime2020()
        If SalaryObject.regime115BAC And gCurrentFinyear >= 2025 Then
            ' For 2025 onward, slabs are 400000 wide at 5% to 25%, with 30% above 2400000. The
            ' shared boundaries give the same tax in either branch. Example: 1000000 gives
            ' (1000000-800000)*0.1+20000 = 40000.00.
            If Val(TxtFld11.Text) <= 400000 Then
                TxtFld12.Text = "0"
            ElseIf Val(TxtFld11.Text) >= 400000 And Val(TxtFld11.Text) <= 800000 Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 400000) * 0.05)), "0.00")
            ElseIf Val(TxtFld11.Text) >= 800000 And Val(TxtFld11.Text) <= 1200000 Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 800000) * 0.1) + 20000), "0.00")
            ElseIf (Val(TxtFld11.Text) >= 1200000 And Val(TxtFld11.Text) <= 1600000) Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 1200000) * 0.15) + 60000), "0.00")
            ElseIf (Val(TxtFld11.Text) >= 1600000 And Val(TxtFld11.Text) <= 2000000) Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 1600000) * 0.2) + 120000), "0.00")
            ElseIf (Val(TxtFld11.Text) >= 2000000 And Val(TxtFld11.Text) <= 2400000) Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 2000000) * 0.25) + 200000), "0.00")
            ElseIf Val(TxtFld11.Text) >= 2400000 Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 2400000) * 0.3) + 300000), "0.00")
            End If
            ' Label45_Click is always called after the slab tax is set. The Button6 and Button11
            ' handlers run only when ChangingNewRegimeOption is False; the same order is used in
            ' every branch.
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs)
            If ChangingNewRegimeOption = False Then
                Button6_Click(Button6, New System.EventArgs)
                Button11_Click(Button11, New System.EventArgs)
            End If

        ElseIf SalaryObject.regime115BAC And gCurrentFinyear >= 2024 Then
            ' For 2024, the slab edges are 300000, 700000, 1000000, 1200000 and 1500000. Example:
            ' 1100000 gives 100000*0.15+50000 = 65000.00.
            If Val(TxtFld11.Text) <= 300000 Then
                TxtFld12.Text = "0"
            ElseIf Val(TxtFld11.Text) > 300000 And Val(TxtFld11.Text) <= 700000 Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 300000) * 0.05)), "0.00")
            ElseIf Val(TxtFld11.Text) > 700000 And Val(TxtFld11.Text) <= 1000000 Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 700000) * 0.1) + 20000), "0.00")
            ElseIf (Val(TxtFld11.Text) > 1000000 And Val(TxtFld11.Text) <= 1200000) Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 1000000) * 0.15) + 50000), "0.00")
            ElseIf (Val(TxtFld11.Text) > 1200000 And Val(TxtFld11.Text) <= 1500000) Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 1200000) * 0.2) + 80000), "0.00")
            ElseIf (Val(TxtFld11.Text) > 1500000) Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 1500000) * 0.3) + 140000), "0.00")
            End If
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs)
            If ChangingNewRegimeOption = False Then
                Button6_Click(Button6, New System.EventArgs)
                Button11_Click(Button11, New System.EventArgs)
            End If

        ElseIf SalaryObject.regime115BAC And gCurrentFinyear >= 2023 Then
            ' For 2023, the slabs are each 300000 wide. Example: 1000000 gives 100000*0.15+45000 =
            ' 60000.00.
            If Val(TxtFld11.Text) <= 300000 Then
                TxtFld12.Text = "0"
            ElseIf Val(TxtFld11.Text) > 300000 And Val(TxtFld11.Text) <= 600000 Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 300000) * 0.05)), "0.00")
            ElseIf Val(TxtFld11.Text) > 600000 And Val(TxtFld11.Text) <= 900000 Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 600000) * 0.1) + 15000), "0.00")
            ElseIf (Val(TxtFld11.Text) > 900000 And Val(TxtFld11.Text) <= 1200000) Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 900000) * 0.15) + 45000), "0.00")
            ElseIf (Val(TxtFld11.Text) > 1200000 And Val(TxtFld11.Text) <= 1500000) Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 1200000) * 0.2) + 90000), "0.00")
            ElseIf (Val(TxtFld11.Text) > 1500000) Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 1500000) * 0.3) + 150000), "0.00")
            End If
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs)
            If ChangingNewRegimeOption = False Then
                Button6_Click(Button6, New System.EventArgs)
                Button11_Click(Button11, New System.EventArgs)
            End If
        ElseIf SalaryObject.regime115BAC And gCurrentFinyear >= 2020 Then
            ' For 2020 to 2022, the slabs are each 250000 wide, with 30% above 1500000. Example:
            ' 900000 gives 150000*0.15+37500 = 60000.00.
            If Val(TxtFld11.Text) <= 250000 Then
                TxtFld12.Text = "0"
            ElseIf Val(TxtFld11.Text) > 250000 And Val(TxtFld11.Text) <= 500000 Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 250000) * 0.05)), "0.00")
            ElseIf Val(TxtFld11.Text) > 500000 And Val(TxtFld11.Text) <= 750000 Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 500000) * 0.1) + 12500), "0.00")
            ElseIf (Val(TxtFld11.Text) > 750000 And Val(TxtFld11.Text) <= 1000000) Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 750000) * 0.15) + 37500), "0.00")
            ElseIf (Val(TxtFld11.Text) > 1000000 And Val(TxtFld11.Text) <= 1250000) Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 1000000) * 0.2) + 75000), "0.00")
            ElseIf (Val(TxtFld11.Text) > 1250000 And Val(TxtFld11.Text) <= 1500000) Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 1250000) * 0.25) + 125000), "0.00")
            ElseIf (Val(TxtFld11.Text) > 1500000) Then
                TxtFld12.Text = Format(IsLessthanZero(((Val(TxtFld11.Text) - 1500000) * 0.3) + 187500), "0.00")
            End If
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs)
            If ChangingNewRegimeOption = False Then
                Button6_Click(Button6, New System.EventArgs)
                Button11_Click(Button11, New System.EventArgs)
            End If
        End If
    End Sub

End Class
