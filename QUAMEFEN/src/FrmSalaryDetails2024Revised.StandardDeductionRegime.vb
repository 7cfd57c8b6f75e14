' Supports the revised salary form's standard deduction, tax regime and Chapter VI-A screens. It
' rebuilds the list of deduction sections by financial year and taxpayer category, and warns when
' stored deduction rows clash with that list. It caps the standard deduction field and keeps the
' house-property plus other-source total up to date. It also recalculates tax when the regime
' combo changes. Every method reads the shared gCurrentFinyear and ObjSalaryRevised; the regime
' combo handler writes regime115BAC, and the standard deduction and house-property checks follow
' whatever regime it last set. Option Compare Text makes every string comparison here
' case-insensitive, so "y" matches "Y" and "male" matches "Male".
Option Compare Text

Partial Public Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' With sCheck 0 it rebuilds the section list in column 3 of DgvChapterVIAOthers and flags
    ''' 80TTA/80TTB rows that clash with it. With sCheck 1 it only reminds the user about
    ''' 80CCD(2)/80CCH amounts. While fetchingdata is True no message is shown.
    ''' </summary>
    Private Sub ShowMsg80CCD1_ShowHide80TTA_B(Optional ByVal sCheck As Integer = 0)
        Dim strOppositeno As String = String.Empty
        Dim strIsDeducteeResident As String = String.Empty
        ' Years up to 2017 skip the rebuild entirely, and so does the sCheck 1 call.
        If gCurrentFinyear > 2017 And sCheck = 0 Then
            Dim dtIsDeducteeResident As New DataTable
            ' Apostrophes are doubled so the IDs stay valid inside the SQL string literals.
            dtIsDeducteeResident = DataAccessLayer.ClsDLDataManager.ReturnDT("Select RecState,IsDeducteeResident From DeducteeMaster Where OrgID = '" & My.Settings.gCurrentOrgID.Replace("'", "''") & "' AND DeducteeID = '" & My.Settings.G_DeducteeID.Replace("'", "''") & "'")
            If dtIsDeducteeResident.Rows.Count > 0 Then
                ' Only a non-empty flag is kept, so a missing row or a blank column leaves
                ' strIsDeducteeResident as "".
                If IsDBNull(dtIsDeducteeResident.Rows(0)(1).ToString) = False And dtIsDeducteeResident.Rows(0)(1).ToString <> "" Then
                    strIsDeducteeResident = dtIsDeducteeResident.Rows(0)(1).ToString
                End If
                ' Only a "Y" flag passes "2" as GetEmpCategory's third argument; any other flag
                ' passes an empty string.
                If strIsDeducteeResident = "Y" Then
                    strOppositeno = "2"
                End If
            End If
            Dim strCatArr1718 As String = String.Empty
            ' The gender argument is 0 for "Male" or an empty selection and 1 for anything else.
            Dim strCat1718 As String = GetEmpCategory(gCurrentFinyear, DateTimePickerDOB.Value, strOppositeno, IIf(CmbGender.Text = "Male" Or CmbGender.Text = "", 0, 1))
            Dim intlenght As Integer
            ' Example: category "S" with flag "Y" gives 80TTA, and "S" with flag "N" gives 80TTB.
            ' A category other than G, W, VS or S leaves strCatArr1718 empty, which falls to the
            ' 80TTB lists below.
            Select Case strCat1718
                Case "G", "W"
                    strCatArr1718 = "80TTA"
                Case "VS", "S"
                    If strIsDeducteeResident = "Y" Then
                        strCatArr1718 = "80TTA"
                    Else
                        strCatArr1718 = "80TTB"
                    End If
            End Select
            ' The 80TTA and 80TTB branches differ only in that one entry. From 2023 the two 80CCH
            ' entries are added, from 2019 80EEA/80EEB appear, and older years have neither. These
            ' texts must match the Description values filtered on below.
            If strCatArr1718 = "80TTA" Then
                If gCurrentFinyear >= 2023 Then
                    CType(DgvChapterVIAOthers.Columns(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D",
                            "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG",
                                    "Deduction under section 80GGA", "Deduction under section 80GGC",
                            "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)", "Deduction under section 80CCH (Agnipath Scheme)", "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
                ElseIf gCurrentFinyear >= 2019 Then
                    CType(DgvChapterVIAOthers.Columns(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}

                Else
                    CType(DgvChapterVIAOthers.Columns(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}

                End If
            Else
                ' Also reached when the category matched no Case, not only for VS/S non-residents.
                If gCurrentFinyear >= 2023 Then
                    CType(DgvChapterVIAOthers.Columns(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D",
                            "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG",
                                    "Deduction under section 80GGA", "Deduction under section 80GGC",
                            "Deduction under section 80TTB", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)", "Deduction under section 80CCH (Agnipath Scheme)", "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
                ElseIf gCurrentFinyear >= 2019 Then
                    CType(DgvChapterVIAOthers.Columns(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}

                Else
                    CType(DgvChapterVIAOthers.Columns(3), Telerik.WinControls.UI.GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}

                End If
            End If
            ' The counter ends at 0 or 1, since at most one branch below can add to it.
            intlenght = 0
            If fetchingdata = False Then
                ' A G/W taxpayer is offered 80TTA, so any stored 80TTB row with a positive gross
                ' amount is flagged.
                If (strCat1718 = "G" Or strCat1718 = "W") And strCatArr1718 = "80TTA" Then
                    If ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTB' AND GrossAmt>0").Length > 0 Then
                        intlenght = intlenght + 1
                    End If
                ElseIf (strCat1718 = "VS" Or strCat1718 = "S") And strIsDeducteeResident = "Y" Then
                    ' A resident VS/S taxpayer is also offered 80TTA, so a positive 80TTB row is
                    ' flagged here too.
                    If ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTB' AND GrossAmt>0").Length > 0 Then
                        intlenght = intlenght + 1
                    End If
                ElseIf (strCat1718 = "VS" Or strCat1718 = "S") And (strIsDeducteeResident = "N" Or strIsDeducteeResident = "") Then
                    ' A non-resident or blank-flag VS/S taxpayer is offered 80TTB, so a positive
                    ' 80TTA row is flagged. A flag other than "Y", "N" or "" matches no branch and
                    ' is not checked.
                    If ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTA' AND GrossAmt>0").Length > 0 Then
                        intlenght = intlenght + 1
                    End If
                End If
                If intlenght > 0 Then
                    ShowMessage("Please check the amount of deduction u/s 80TTA/80TTB", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        End If
        ' This reminder path runs only on an explicit sCheck 1 call, independently of the list
        ' rebuild above.
        If sCheck = 1 And fetchingdata = False Then
            ' Doubling the apostrophe gives Employer''s, which the DataTable.Select filter reads
            ' as one literal quote.
            Dim strdednaddlcheck As String = "Any other including 80CCD(2) [Employer's cont. to NPS]".Replace("'", "''")
            ' From 2018 to 2022 only the 80CCD(2) row triggers the reminder.
            If gCurrentFinyear > 2017 And gCurrentFinyear < 2023 Then
                If ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='" & strdednaddlcheck & "' AND GrossAmt>0").Length > 0 Then
                    ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2) " & vbCrLf & "[Employer's cont. to NPS] is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
            strdednaddlcheck = "Deduction under section 80CCH (Agnipath Scheme)"
            If gCurrentFinyear >= 2023 Then
                ' The apostrophe is doubled by hand here. A positive amount in either row shows a
                ' single combined reminder.
                If ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("(Description='" & strdednaddlcheck & "' OR Description='Any other including 80CCD(2) [Employer''s cont. to NPS]') AND GrossAmt>0").Length > 0 Then
                    ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2)/80CCH " & vbCrLf & "is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The deduction is recomputed first, and then the field is unlocked so the user can still edit
    ''' the capped value.
    ''' </summary>
    Private Sub ChkStandarddeduction_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkStandarddeduction.CheckStateChanged
        CheckStandardDeductionCal()
        SetBackColorField()
    End Sub

    ''' <summary>
    ''' Leaves the standard deduction box white, editable and enabled, whatever the checkbox state.
    ''' </summary>
    Private Sub SetBackColorField()
        TxtFld337A.BackColor = Color.White
        TxtFld337A.ReadOnly = False
        TxtFld337A.Enabled = True
        ' Pending window messages are processed so the colour and state change repaints before
        ' control returns.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Writes the standard deduction into TxtFld337A, capped by year and regime, and records the
    ''' checkbox state on ObjSalaryRevised.
    ''' </summary>
    Private Sub CheckStandardDeductionCal()
        Dim dblStandardDedu, dblTotalIncome As Double
        ' Val reads the leading number of each box, so blank boxes count as 0. Example: a total of
        ' 60000 gives 60000 for 2024 under the new regime, 50000 under the old regime, and 40000
        ' for 2018.
        dblTotalIncome = Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text) + Val(txtTaxSal.Text)
        ' Cases are tested in order, so 2025 and later take the first branch and 2023 takes the
        ' second.
        Select Case gCurrentFinyear
            Case >= 2024
                If ObjSalaryRevised.regime115BAC = True Then
                    If ChkStandarddeduction.Checked = True Then
                        If dblTotalIncome > 75000 Then
                            TxtFld337A.Text = "75000"
                        Else
                            ' A negative total (exemption above salary) is clamped to 0.
                            TxtFld337A.Text = Convert.ToString(NonNegativeValue(dblTotalIncome))
                        End If
                    Else
                        ' When unchecked the user's own entry is kept but capped: 90000 becomes
                        ' 75000, while 30000 stays 30000.
                        TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 75000, 75000, TxtFld337A.Text)
                    End If
                Else
                    If ChkStandarddeduction.Checked = True Then
                        If dblTotalIncome > 50000 Then
                            TxtFld337A.Text = "50000"
                        Else
                            TxtFld337A.Text = Convert.ToString(NonNegativeValue(dblTotalIncome))
                        End If
                    Else
                        TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
                    End If
                End If
            Case >= 2023
                If ChkStandarddeduction.Checked = True Then
                    If dblTotalIncome > 50000 Then
                        TxtFld337A.Text = "50000"
                    Else
                        TxtFld337A.Text = Convert.ToString(NonNegativeValue(dblTotalIncome))
                    End If
                Else
                    TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
                End If
            Case >= 2019
                ' 2019 is never zeroed, even under the new regime, because of the 2020 lower
                ' bound.
                If ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2020 Then
                    TxtFld337A.Text = "0"
                Else
                    If ChkStandarddeduction.Checked = True Then
                        If dblTotalIncome > 50000 Then
                            TxtFld337A.Text = "50000"
                        Else
                            TxtFld337A.Text = Convert.ToString(NonNegativeValue(dblTotalIncome))
                        End If
                    Else
                        TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
                    End If
                End If
            Case 2018
                If ChkStandarddeduction.Checked = True Then
                    If dblTotalIncome > 40000 Then
                        TxtFld337A.Text = "40000"
                    Else
                        TxtFld337A.Text = Convert.ToString(NonNegativeValue(dblTotalIncome))
                    End If
                Else
                    TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 40000, 40000, TxtFld337A.Text)
                End If
            ' Any year before 2018 always gets 0, whatever the checkbox shows.
            Case Else
                TxtFld337A.Text = "0"
        End Select
        ' The flag is stored for every year, including those where the amount was forced to 0.
        ObjSalaryRevised.IsStandardDeduction = ChkStandarddeduction.Checked
    End Sub

    ''' <summary>
    ''' One handler serves both boxes, so editing either one refreshes the total in TxtFld7.
    ''' </summary>
    Private Sub txtHPIncome_TextChanged(sender As Object, e As EventArgs) Handles txtOtherSource1922B.TextChanged, txtHPIncome.TextChanged
        ' While CmbLoadType is True nothing is validated or summed.
        If CmbLoadType = False Then
            If ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2023 Then
                ' Setting Text to "0" raises this handler again. The nested pass sees 0 and writes
                ' the total, and the outer pass then writes the same total.
                If Val(txtHPIncome.Text) < 0 Then
                    ShowMessage("Negative value is not allowed in new Tax regime", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    txtHPIncome.Text = "0"
                End If
            ElseIf ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                If Val(txtHPIncome.Text) < 0 Then
                    ShowMessage("Negative value is not allowed in new Tax regime", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    txtHPIncome.Text = "0"
                End If
            End If
            ' Only house-property income is checked for negatives; a negative other-source amount
            ' is summed as entered. Example: 150000 + 20000 gives 170000.
            TxtFld7.Text = Convert.ToString(Val(txtHPIncome.Text) + Val(txtOtherSource1922B.Text))
        End If
    End Sub
    ''' <summary>
    ''' Caches the deductee and organisation IDs from settings once the form is visible.
    ''' </summary>
    Private Sub FrmSalaryDetails2024Revised_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        empid = My.Settings.G_DeducteeID
        Orgid = My.Settings.gCurrentOrgID
    End Sub

    ''' <summary>
    ''' Both combos share this handler, but only CmbIsNewResimeYesNo's index is read.
    ''' </summary>
    Private Sub CmbIsNewResimeYesNo_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CmbIsNewResimeYesNo.SelectedIndexChanged, CmbIsNewResimeNoYes.SelectedIndexChanged
        If gCurrentFinyear >= 2023 Then
            ' From 2023 index 1 means the new regime. For 2020 to 2022 index 1 means the old
            ' regime, so the same index maps the opposite way.
            ObjSalaryRevised.regime115BAC = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, True, False)
            CalcTaxDeposit()
            UpdateTDSDetails()
        ElseIf gCurrentFinyear > 2019 And gCurrentFinyear <= 2022 Then
            ' For 2019 and earlier the regime flag is left unchanged and neither recalculation
            ' runs.
            ObjSalaryRevised.regime115BAC = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, False, True)
            CalcTaxDeposit()
            UpdateTDSDetails()
        End If

        TxtFld337A.Enabled = True
        TxtFld4c.Enabled = True
        ' Only organisation types "A" and "S" get TxtFld4b and its label enabled; other types keep
        ' their current state.
        Dim strOrgType As String = DataAccessLayer.ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
        If strOrgType = "A" Or strOrgType = "S" Then
            Label4.Enabled = True
            TxtFld4b.Enabled = True
        End If

        ' From 2023 the new-regime calculation always runs. Earlier years run it only when the new
        ' regime is selected.
        If gCurrentFinyear >= 2023 Then
            TaxCalNewRegime2020()
        Else
            If ObjSalaryRevised.regime115BAC = True Then
                TaxCalNewRegime2020()
            End If
        End If

        ' Button6's click handler is invoked directly to reuse its processing after the regime
        ' change.
        Button6_Click(Button6, New EventArgs)
        timerRezemeChanged.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns 0 for any zero or negative value and the value itself otherwise: -500 gives 0, and
    ''' 1200.5 gives 1200.5.
    ''' </summary>
    Public Function IsLessthanZero(ByVal value As Double) As Double
        If Val(value) <= 0 Then
            Return 0
        Else
            Return value
        End If
    End Function
End Class
