' Keeps the salary form's deduction fields consistent with the financial year, the employee's
' category and the chosen tax regime. Regime changes update ObjSalaryRevised.regime115BAC, then
' recalculate through CalcTaxDeposit, UpdateTDSDetails, TaxCalNewRegime2020 and Button6_Click. The
' standard deduction checkbox caps TxtFld337A at a year- and regime-dependent limit and copies its
' state back onto ObjSalaryRevised. ShowMsg80CCD1_ShowHide80TTA_B fills the Chapter VI-A
' description dropdown and warns about rows in the SalaryDeductionOthers table that do not fit the
' employee's category. Option Compare Text makes every string comparison here case-insensitive, so
' "y" matches "Y" and "male" matches "Male".
Option Compare Text
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports GenricClass
Imports DigitalSignature
Imports System.Text
Imports MergePdfs
Imports System.Web.Script.Serialization
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' With sCheck = 0 (from year 2018) it rebuilds the dropdown and checks 80TTA/80TTB rows; with
    ''' sCheck = 1 it only checks 80CCD(2)/80CCH rows. Messages are shown only while fetchingdata is
    ''' False.
    ''' </summary>
    Private Sub ShowMsg80CCD1_ShowHide80TTA_B(Optional sCheck As Integer = 0)
        'For Msg80CCD1
        Dim recStateDeductee1 As String
        Dim recStatedeductee2 As String
        Dim EMPCategory As String
        recStateDeductee1 = String.Empty
        recStatedeductee2 = String.Empty
        If gCurrentFinyear > 2017 And sCheck = 0 Then
            Dim dt As New DataTable
            ' Single quotes in the org and deductee IDs are doubled before being placed inside the
            ' SQL string literals.
            dt = ClsDLDataManager.ReturnDT("Select RecState,IsDeducteeResident From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")

            If dt.Rows.Count > 0 Then
                ' A non-empty IsDeducteeResident value becomes recStatedeductee2; only "Y" sets
                ' recStateDeductee1 to "2", otherwise it stays empty for GetEmpCategory.
                If IsDBNull(dt.Rows(0).Item(1).ToString) = False And dt.Rows(0).Item(1).ToString() <> "" Then recStatedeductee2 = dt.Rows(0).Item(1).ToString()
                If recStatedeductee2 = "Y" Then
                    recStateDeductee1 = "2"
                End If
            End If

            Dim section80TTA1 As String = String.Empty
            ' The gender argument is 0 for "Male" or a blank selection and 1 for any other text.
            EMPCategory = GetEmpCategory(gCurrentFinyear, CDate(DateTimePickerDOB.Value), recStateDeductee1, IIf(CmbGender.Text = "Male" Or CmbGender.Text = "", 0, 1))
            ' "G"/"W" always map to 80TTA, and "VS"/"S" map to 80TTB unless the resident flag is
            ' "Y". Any other category leaves section80TTA1 empty, so the 80TTB dropdown lists
            ' below are used.
            Select Case EMPCategory
                Case "G", "W"
                    section80TTA1 = "80TTA"
                Case "VS", "S"
                    If recStatedeductee2 = "Y" Then
                        section80TTA1 = "80TTA"
                    Else
                        section80TTA1 = "80TTB"
                    End If
            End Select
            ' The two branches differ only in offering 80TTA or 80TTB. Within each, year 2023
            ' onward gets 19 entries (adding both 80CCH items), 2019 to 2022 gets 17 (with 80EEA
            ' and 80EEB), and earlier years get 15.
            If section80TTA1 = "80TTA" Then
                If gCurrentFinyear >= 2023 Then
                    CType(Me.DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB",
                           "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA",
                           "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)", "Deduction under section 80CCH (Agnipath Scheme)", "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
                ElseIf gCurrentFinyear >= 2019 Then
                    CType(Me.DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB",
                           "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA",
                           "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                Else
                    CType(Me.DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB",
                           "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA",
                           "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                End If
            Else
                If gCurrentFinyear >= 2023 Then
                    CType(Me.DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB",
                                                                  "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG",
                                                                  "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)", "Deduction under section 80CCH (Agnipath Scheme)", "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
                ElseIf gCurrentFinyear >= 2019 Then
                    CType(Me.DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB",
                                                                  "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG",
                                                                  "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                Else
                    CType(Me.DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB",
                           "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB",
                           "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                End If
            End If

            ' Count ends up above zero when the table already holds a positive GrossAmt row under
            ' the interest section that does not match the category chosen above.
            Dim Count As Integer = 0
            If fetchingdata = False Then
                ' section80TTA1 is always "80TTA" for G/W, so only the stored 80TTB rows decide
                ' this case.
                If (EMPCategory = "G" Or EMPCategory = "W") And section80TTA1 = "80TTA" Then
                    If ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTB' AND GrossAmt>0").Length > 0 Then
                        Count += 1
                    End If
                ElseIf (EMPCategory = "VS" Or EMPCategory = "S") And recStatedeductee2 = "Y" Then
                    If ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTB' AND GrossAmt>0").Length > 0 Then
                        Count += 1
                    End If
                ElseIf (EMPCategory = "VS" Or EMPCategory = "S") And (recStatedeductee2 = "N" Or recStatedeductee2 = "") Then
                    If ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTA' AND GrossAmt>0").Length > 0 Then
                        Count += 1
                    End If
                End If
                If Count > 0 Then ShowMessage("Please check the amount of deduction u/s 80TTA/80TTB", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End If

        If sCheck = 1 Then
            If fetchingdata = False Then
                Dim ChapVIA = "Any other including 80CCD(2) [Employer's cont. to NPS]"
                ' Doubling the apostrophe escapes it inside the DataTable.Select filter literal;
                ' the 2023 filter below writes the doubled form directly.
                ChapVIA = ChapVIA.Replace("'", "''")
                ' From 2018 to 2022 only the 80CCD(2) row triggers the reminder.
                If gCurrentFinyear > 2017 And gCurrentFinyear < 2023 Then
                    If ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='" & ChapVIA & "' AND GrossAmt>0").Length > 0 Then
                        ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2) " & vbCrLf & "[Employer's cont. to NPS] is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                End If
                ChapVIA = "Deduction under section 80CCH (Agnipath Scheme)"
                If gCurrentFinyear >= 2023 Then
                    ' From 2023 either the 80CCD(2) row or the exact "80CCH (Agnipath Scheme)"
                    ' description triggers it; the 80CCH(1) description does not match this
                    ' filter.
                    If ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("(Description='" & ChapVIA & "' OR Description='Any other including 80CCD(2) [Employer''s cont. to NPS]') AND GrossAmt>0").Length > 0 Then
                        ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2)/80CCH " & vbCrLf & "is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub ChkStandarddeduction_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkStandarddeduction.CheckStateChanged

        ' The deduction is recalculated first; SetBackColorField then leaves TxtFld337A white and
        ' editable whatever the new state is.
        CheckStandardDeductionCal()
        SetBackColorField()
    End Sub

    Private Sub SetBackColorField()

        TxtFld337A.BackColor = Color.White
        TxtFld337A.ReadOnly = False
        TxtFld337A.Enabled = True
        ' DoEvents processes pending window messages so the colour and enabled changes are painted
        ' at once.
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' The base is TxtFld1a + TxtFld1b + TxtFld1c − TxtFld2 + txtTaxSal, with Val treating
    ''' non-numeric text as 0. When checked, TxtFld337A gets the base capped at the year's limit.
    ''' When unchecked, an existing entry is kept but cut down to the limit. Example for 2024 under
    ''' the new regime: 60000 + 10000 + 0 − 0 + 20000 = 90000, giving "75000"; a base of 30000 gives
    ''' "30000".
    ''' </summary>
    Private Sub CheckStandardDeductionCal()
        Dim sTempCalAmount As Double = 0
        sTempCalAmount = Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text) + Val(txtTaxSal.Text)
        ' Cases are tested top-down, so 2024 and later must stay ahead of the 2023 case.
        Select Case gCurrentFinyear
            Case Is >= 2024
                ' From 2024 the limit is 75000 under the new regime and 50000 otherwise.
                If ObjSalaryRevised.regime115BAC = True Then
                    If ChkStandarddeduction.Checked = True Then
                        If sTempCalAmount > 75000 Then
                            TxtFld337A.Text = "75000"
                        Else
                            TxtFld337A.Text = System.Convert.ToString(NonNegativeValue(sTempCalAmount))
                        End If
                    Else

                        TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 75000, 75000, TxtFld337A.Text)

                    End If
                Else
                    If ChkStandarddeduction.Checked = True Then
                        If sTempCalAmount > 50000 Then
                            TxtFld337A.Text = "50000"
                        Else
                            TxtFld337A.Text = System.Convert.ToString(NonNegativeValue(sTempCalAmount))
                        End If
                    Else

                        TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)

                    End If
                End If

            Case Is >= 2023
                If ChkStandarddeduction.Checked = True Then
                    If sTempCalAmount > 50000 Then
                        TxtFld337A.Text = "50000"
                    Else
                        TxtFld337A.Text = System.Convert.ToString(NonNegativeValue(sTempCalAmount))
                    End If
                Else

                    TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)

                End If
            Case Is >= 2019
                ' From 2020 to 2022 the new regime forces zero whatever the checkbox says, while
                ' 2019 always uses the 50000 limit.
                If ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2020 Then
                    TxtFld337A.Text = "0"
                ElseIf ChkStandarddeduction.Checked = True Then
                    If sTempCalAmount > 50000 Then
                        TxtFld337A.Text = "50000"
                    Else
                        TxtFld337A.Text = System.Convert.ToString(NonNegativeValue(sTempCalAmount))
                    End If
                Else

                    TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)

                End If
            Case 2018
                If ChkStandarddeduction.Checked = True Then
                    If sTempCalAmount > 40000 Then
                        TxtFld337A.Text = "40000"
                    Else
                        TxtFld337A.Text = System.Convert.ToString(NonNegativeValue(sTempCalAmount))
                    End If
                Else

                    TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 40000, 40000, TxtFld337A.Text)

                End If
            ' Years before 2018 always get zero.
            Case Else
                TxtFld337A.Text = "0"
        End Select

        ' The object's flag follows the checkbox after the field has been set.
        ObjSalaryRevised.IsStandardDeduction = ChkStandarddeduction.Checked

    End Sub
    ''' <summary>
    ''' Handles both income boxes, but only txtHPIncome is checked for negatives. Nothing runs while
    ''' CmbLoadType is True.
    ''' </summary>
    Private Sub txtHPIncome_TextChanged(sender As Object, e As EventArgs) Handles txtHPIncome.TextChanged, txtOtherSource1922B.TextChanged
        If CmbLoadType = False Then
            ' Both branches apply the same rule: from 2020 onward, a negative house-property
            ' figure under the new regime is reset to zero.
            If ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2023 Then
                If Val(txtHPIncome.Text) < 0 Then
                    ShowMessage("Negative value is not allowed in new Tax regime", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    ' Setting the text re-raises TextChanged, which then passes the check and
                    ' refreshes TxtFld7.
                    txtHPIncome.Text = "0"
                End If
            ElseIf ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                If Val(txtHPIncome.Text) < 0 Then
                    ShowMessage("Negative value is not allowed in new Tax regime", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtHPIncome.Text = "0"
                End If
            End If

            ' TxtFld7 holds the sum of the two boxes, for example −20000 + 5000 = −15000 under the
            ' old regime.
            TxtFld7.Text = System.Convert.ToString(Val(txtHPIncome.Text) + Val(txtOtherSource1922B.Text))
        End If
    End Sub


    Private Sub FrmSalaryDetails2026Revised_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Copies the current deductee and organisation IDs from settings into the form's fields
        ' when the form is first shown.
        empid = My.Settings.G_DeducteeID
        Orgid = My.Settings.gCurrentOrgID

    End Sub

    ''' <summary>
    ''' Both combos share this handler, but only CmbIsNewResimeYesNo's index is read.
    ''' </summary>
    Private Sub CmbIsNewResimeYesNo_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CmbIsNewResimeYesNo.SelectedIndexChanged, CmbIsNewResimeNoYes.SelectedIndexChanged
        If gCurrentFinyear >= 2023 Then
            ' From 2023, index 1 means the new regime; from 2020 to 2022 the mapping is reversed
            ' and index 1 means the old one. For 2019 and earlier the flag is left unchanged.
            ObjSalaryRevised.regime115BAC = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, True, False)

            ' CalcTaxDeposit and UpdateTDSDetails are called only after regime115BAC has been
            ' updated.
            CalcTaxDeposit()
            UpdateTDSDetails()
        ElseIf gCurrentFinyear > 2019 And gCurrentFinyear <= 2022 Then
            ObjSalaryRevised.regime115BAC = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, False, True)
            CalcTaxDeposit()
            UpdateTDSDetails()
        End If

        TxtFld337A.Enabled = True
        TxtFld4c.Enabled = True

        Dim OrgType As String = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
        ' Only org types "A" and "S" enable Label4 and TxtFld4b; otherwise their current state is
        ' kept.
        If OrgType = "A" Or OrgType = "S" Then
            Label4.Enabled = True
            TxtFld4b.Enabled = True
        End If
        ' From 2023 the new-regime calculation always runs; before that it runs only when the new
        ' regime is selected.
        If gCurrentFinyear >= 2023 Then
            TaxCalNewRegime2020()
        Else
            If ObjSalaryRevised.regime115BAC = True Then
                TaxCalNewRegime2020()
            End If
        End If

        ' Runs Button6's click logic directly, with Button6 as the sender.
        Button6_Click(Button6, New EventArgs)

        timerRezemeChanged.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns 0 for any value at or below zero and the value itself otherwise: −3.5 and 0 give 0,
    ''' and 12.5 gives 12.5.
    ''' </summary>
    Public Function IsLessthanZero(value As Double) As Double
        If Val(value) <= 0 Then
            Return 0
        Else
            Return value
        End If
    End Function

End Class
