' Loads a deductee's identity fields into the pension form and computes tax under the section
' 115BAC new regime, picking slab rates by gCurrentFinyear. Button3_Click fills name, PAN, birth
' date, gender and the PAN-available choice from a deductee reader. Changing that choice updates
' SalaryObject.PanFur, reruns the TDS refresh and, for the new regime, TaxCalNewRegime2020.
' TaxCalNewRegime2020 turns the amount in TxtFld11 into slab tax in TxtFld12 and then fires other
' form handlers, skipping two of them while ChangingNewRegimeOption is set. Switching the regime
' combo when schedule salary rows exist asks for confirmation, updates stored salary data, strips
' deduction grid rows and raises that flag; Option Compare Text makes the = string comparisons
' here case-insensitive.
Option Compare Text

Imports System.Windows.Forms
Imports Telerik.WinControls
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Themes
Imports DataAccessLayer.ClsSalaryCalculation


Partial Public Class FrmPensionDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Declared outside the Try so the Finally block can close it whichever path leaves the
        ' method.
        Dim MYDR As OleDb.OleDbDataReader = Nothing
        Try
            Dim Gender As Integer = 0
            gCurrentFormCode = "24QP" 'For only popup window header display
            FrmSearchDeductee.ShowDialog(Me)

            ' An empty G_DeducteeID after the dialog leaves the form unchanged.
            If My.Settings.G_DeducteeID <> "" Then

' Re-entry point: after a failed RecState read the record is patched and the reader is fetched
' again from here.
RETRY:
                MYDR = SalaryObject.getDeducteeDR(My.Settings.G_DeducteeID, False)
                Dim TAX As Double

                ' A missing reader or an empty result jumps to NOTAVBL, which only resets birth
                ' date and gender and leaves name and PAN as they were.
                If MYDR IsNot Nothing Then
                    If MYDR.HasRows Then
                        MYDR.Read()
                        ' If reading RecState throws, the reader is closed first, RecState is set
                        ' to 1 for this deductee with quotes in the ID doubled, and the read is
                        ' retried.
                        Try : RecState = Convert.ToString(MYDR("RecState"))
                        Catch ex As Exception : MYDR.Close() : ClsDLDataManager.executequery("UPDATE DeducteeMaster SET RecState=1 WHERE DeducteeID='" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'", True) : GoTo RETRY : End Try
                    Else : GoTo NOTAVBL : End If
                Else : GoTo NOTAVBL : End If

                empid = My.Settings.G_DeducteeID
                SalaryObject.Empid = My.Settings.G_DeducteeID

                Gender = Val(Convert.ToString(MYDR("Gender")))
                Me.txtName.Text = Convert.ToString(MYDR("FirstName"))
                Me.TxtPAN.Text = Convert.ToString(MYDR("PAN"))
                RecState = Convert.ToString(MYDR("RecState"))

                ' A blank joining date becomes the 1 January 1900 placeholder instead of failing
                ' conversion.
                Me.SalaryObject.DateOfjoin = If(Convert.ToString(MYDR("DateOfJoining")).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(MYDR("DateOfJoining")))

                ' A null or blank birth date falls back to the same 1900 placeholder.
                Me.DateTimePickerDOB.Value = IIf(IsDBNull(MYDR("DateofBirth")), CDate("1-jan-1900"), IIf(Convert.ToString(MYDR("DateofBirth")).Trim <> "", MYDR("DateofBirth"), CDate("1-jan-1900")))
                ' Gender codes other than 0 or 1 are shown as index 0, so a stored 5 displays like
                ' 0.
                Me.CmbGender.SelectedIndex = IIf(Gender < 0 Or Gender > 1, 0, Gender)

                ' The three placeholder PAN values select index 0; any other PAN selects index 1.
                If (Me.TxtPAN.Text = "PANNOTAVBL" Or Me.TxtPAN.Text = "PANINVALID" Or Me.TxtPAN.Text = "PANAPPLIED") Then
                    Me.CmbYesNo.SelectedIndex = 0
                Else : Me.CmbYesNo.SelectedIndex = 1 : End If

                SalaryObject.Empid = empid

                ' Total tax is slab tax plus surcharge plus cess minus rebate, each parsed with
                ' Val so blank fields count as 0; for example 40000 + 0 + 1600 - 0 gives 41600.
                TAX = Val(TxtFld12.Text) + Val(Me.TxtSurcharge.Text) + Val(Me.TxtEcess.Text) - Val(Me.TxtRebate.Text)
                Me.TxtFld16.Text = TAX
                MYDR.Close()
                ' Leaves before NOTAVBL so a found record keeps its loaded birth date and gender;
                ' Finally still runs.
                Exit Sub
NOTAVBL:
                Me.DateTimePickerDOB.Value = "01-01-1900"
                Me.CmbGender.SelectedIndex = 0

            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        Finally
            ' Closes the reader on the NOTAVBL path or after an exception; the normal path has
            ' closed it already.
            If MYDR IsNot Nothing AndAlso Not MYDR.IsClosed Then MYDR.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Blocks choosing the National saving certificate (IX issue) entry, matched after trimming and
    ''' upper-casing: the change is cancelled and the editor is put back on its first item.
    ''' </summary>
    Private Sub Cmb80c_SelectedIndexChanging(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs)
        Dim f As String = ""
        f = DirectCast(sender, RadDropDownListEditorElement).Items(e.Position).Text
        Dim H As String = f.Trim.ToUpper
        If H = "National saving certificate (IX issue)".ToUpper Then
            e.Cancel = True
            DirectCast(sender, RadDropDownListEditorElement).SelectedIndex = 0
            DirectCast(sender, RadDropDownListEditorElement).Text = DirectCast(sender, RadDropDownListEditorElement).Items(0).Text
        End If
    End Sub
    Private Sub CmbDsc80C_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim f As String = ""
        f = DirectCast(sender, RadDropDownListEditorElement).Text
        Dim H As String = f.Trim.ToUpper
        If H = "National saving certificate (IX issue)".ToUpper Then
            ' Only financial years before 2013 end the grid edit when that certificate is picked;
            ' later years do nothing.
            Select Case gCurrentFinyear
                Case Is < 2013
                    DgvChapterVIA80C.EndEdit()
            End Select
        End If

    End Sub
    Private Sub CmbDsc80TTA_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim f As String = ""
        f = DirectCast(sender, RadDropDownListEditorElement).Text
        Dim H As String = f.Trim.ToUpper
        ' Either the 80TTA or the 80GGA description commits the edit, but only for years before
        ' 2012.
        If H = "Deduction under section 80TTA".ToUpper OrElse H = "Deduction under section 80GGA".ToUpper Then
            Select Case gCurrentFinyear
                Case Is < 2012
                    DgvChapterVIAOthers.EndEdit()
            End Select
        End If
    End Sub

    Private Sub CmbYesNo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbYesNo.SelectedIndexChanged
        ' Ignored while data is being fetched, so loading a record does not trigger recalculation.
        If fetchingdata = True Then Exit Sub
        If CmbLoadType = False Then
            ' Index 1 (PAN available) gives PanFur False; index 0 gives True.
            SalaryObject.PanFur = IIf(CmbYesNo.SelectedIndex = 1, False, True)
            TaxCalReset()
            UpdateTDSDetails()
        End If
        ' New-regime slab tax is recomputed after the PAN change whatever the value of
        ' CmbLoadType.
        If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
            TaxCalNewRegime2020()
        End If
        ' Called directly with a Nothing event argument to rerun the dependent calculation.
        TxtFld1a_TextChanged(TxtFld1a, Nothing)
    End Sub

    ''' <summary>
    ''' Clamps tax to zero: zero or negative input returns 0, anything else is returned unchanged.
    ''' </summary>
    Public Function IsLessthanZero(ByVal value As Double) As Double
        If Val(value) <= 0 Then
            Return 0
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' Years are tested from newest down, so 2025 and later get the first slab set, 2024 the
    ''' second, 2023 the third and 2020 to 2022 the last; reordering would let the 2020 branch
    ''' capture every later year. Nothing happens when regime115BAC is False or the year is before
    ''' 2020.
    ''' </summary>
    Public Sub TaxCalNewRegime2020()
        If SalaryObject.regime115BAC = True And gCurrentFinyear >= 2025 Then
            ' For 2025 onward, each fixed addend is the full tax of the lower slabs, e.g. 400000
            ' at 5% is 20000. Income of 1000000 gives (1000000 - 800000) * 0.1 + 20000 = 40000.00.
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
            ' After TxtFld12 is set, Label45_Click is always invoked; Button6_Click and
            ' Button11_Click run only when no regime switch is in progress.
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs)
            If ChangingNewRegimeOption = False Then
                Button6_Click(Button6, New System.EventArgs)
                Button11_Click(Button11, New System.EventArgs)
            End If
        ElseIf SalaryObject.regime115BAC = True And gCurrentFinyear >= 2024 Then
            ' 2024 slabs: 1100000 gives (1100000 - 1000000) * 0.15 + 50000 = 65000.00.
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
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs)
            If ChangingNewRegimeOption = False Then
                Button6_Click(Button6, New System.EventArgs)
                Button11_Click(Button11, New System.EventArgs)
            End If
        ElseIf SalaryObject.regime115BAC = True And gCurrentFinyear >= 2023 Then
            ' 2023 slabs: 1000000 gives (1000000 - 900000) * 0.15 + 45000 = 60000.00.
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
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs)
            If ChangingNewRegimeOption = False Then
                Button6_Click(Button6, New System.EventArgs)
                Button11_Click(Button11, New System.EventArgs)
            End If
        ElseIf SalaryObject.regime115BAC = True And gCurrentFinyear >= 2020 Then
            ' 2020 to 2022 slabs with six bands: 1100000 gives (1100000 - 1000000) * 0.2 + 75000 =
            ' 95000.00, and 1600000 gives 100000 * 0.3 + 187500 = 217500.00.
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
            Label45_Click(BtnOKChapVIA80c, New System.EventArgs)
            If ChangingNewRegimeOption = False Then
                Button6_Click(Button6, New System.EventArgs)
                Button11_Click(Button11, New System.EventArgs)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles both regime combos. From 2023 only CmbIsNewResimeNoYes drives the change, and its
    ''' index is copied into CmbIsNewResimeYesNo before deciding; earlier years accept either
    ''' sender.
    ''' </summary>
    Private Sub CmbIsNewResimeYesNo_SelectedIndexChanging(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles CmbIsNewResimeYesNo.SelectedIndexChanging, CmbIsNewResimeNoYes.SelectedIndexChanging
        Dim NewRegime As Boolean = True
        If gCurrentFinyear >= 2023 AndAlso sender Is CmbIsNewResimeYesNo Then Exit Sub
        ' Skipped during form loading so that setting the combo from stored data raises no prompt.
        If LoadType = True Then Exit Sub
        If gCurrentFinyear >= 2023 Then Me.CmbIsNewResimeYesNo.SelectedIndex = Me.CmbIsNewResimeNoYes.SelectedIndex
        Dim DTChapSExist As DataTable = ClsDLDataManager.getTable("SELECT * FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True, False)
        ' Prompts and data changes happen only when schedule salary rows exist for this salary ID;
        ' otherwise the selection changes silently.
        If DTChapSExist.Rows.Count > 0 Then
            ' Index 1 is treated as opting into the new regime and leads to the deletion prompt;
            ' any other index leads to the opt-out prompt.
            Dim IsNewResimeYesNo70 As Boolean = IIf(Me.CmbIsNewResimeYesNo.SelectedIndex = 1, False, True)
            If IsNewResimeYesNo70 = False Then
                If MsgBox("You are opting new tax regime of section 115BAC, tax benefit of certain exemptions, deductions and housing loan interest repayment etc. will be deleted, further these items cannot be recovered.", MsgBoxStyle.YesNo, sProdName) = MsgBoxResult.Yes Then
                    Dim UpdateMiscellaneous As New ClsSalaryCalculation.SalaryAssociatedDataUpdateForNewRegime()
                    ' Both updates receive True here and False in the opt-out branch; grid rows
                    ' are removed only after the stored data has been updated.
                    UpdateMiscellaneous.UpdateSalaryForNewRegime(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, True)
                    Dim UpdateDatas As New ClsSalaryCalculation.SalaryAssociatedDataUpdateForNewRegime()
                    UpdateDatas.UpdateAssociatedData(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, My.Settings.gCurrentOrgID.ToString, gCurrentQuarter, gCurrentFormCode, True)

                    ' Walks backward so deleting a row does not shift the index of rows not yet
                    ' visited. Rows in section Others are removed unless their description
                    ' mentions 80CCD(2), which is kept.
                    For i As Integer = DgvChapterVIAOthers.RowCount - 1 To 0 Step -1
                        If DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value.ToString = "Others" And
                        Not DgvChapterVIAOthers.Rows(i).Cells("ColumnDescriptionOther").Value.ToString.Contains("80CCD(2)") Then
                            DgvChapterVIAOthers.Rows(i).Delete()
                        End If
                    Next
                    ' Every 80C row is removed.
                    For i As Integer = DgvChapterVIA80C.RowCount - 1 To 0 Step -1
                        DgvChapterVIA80C.Rows(i).Delete()
                    Next
                    ' Raising this flag makes later TaxCalNewRegime2020 runs skip Button6_Click
                    ' and Button11_Click.
                    ChangingNewRegimeOption = True
                Else
                    ' Declining cancels the position change, so the combo keeps its old value and
                    ' nothing is updated.
                    e.Cancel = True
                End If
            ElseIf IsNewResimeYesNo70 = True Then
                If IsNewResimeYesNo70 = NewRegime Then
                    If MsgBox("You are opting out new tax regime of section 115BAC, all exemptions, deductions and housing loan interest repayment etc. are allowable. Please re-enter the data according to normal provisions.", MsgBoxStyle.YesNo, sProdName) = MsgBoxResult.No Then
                        ' Answering No cancels the change; Yes runs the same two updates with
                        ' False but leaves the grid rows in place.
                        e.Cancel = True
                    Else
                        Dim UpdateMiscellaneous As New ClsSalaryCalculation.SalaryAssociatedDataUpdateForNewRegime()
                        UpdateMiscellaneous.UpdateSalaryForNewRegime(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, False)
                        Dim UpdateDatas As New ClsSalaryCalculation.SalaryAssociatedDataUpdateForNewRegime()
                        UpdateDatas.UpdateAssociatedData(SalaryObject.Salaryid, gCurrentFinyear, My.Settings.gCurrentUserID, My.Settings.gCurrentOrgID.ToString, gCurrentQuarter, gCurrentFormCode, False)
                        ChangingNewRegimeOption = True
                    End If
                End If
            End If
        End If
    End Sub
End Class
