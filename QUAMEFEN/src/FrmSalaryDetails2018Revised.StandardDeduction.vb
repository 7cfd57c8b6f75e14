' Keeps the salary form's deduction fields consistent with the financial year in gCurrentFinyear
' and the tax-regime flag on ObjSalaryRevised. It caps the standard deduction, builds the Chapter
' VI-A section list, gives superannuation rows a GUID Rowid, validates house-property income and
' reacts to regime changes. Ticking the checkbox runs CheckStandardDeductionCal and then
' SetBackColorField. A regime change first sets regime115BAC, and every later calculation reads
' that flag. Option Compare Text makes string "=" and Select Case case-insensitive, so "y" matches
' "Y" and "male" matches "Male".
Option Compare Text

Imports DataAccessLayer
Imports Telerik.WinControls.UI.Data
Imports Telerik.WinControls.UI
Imports QUAMEFEN.modCommon

Partial Public Class FrmSalaryDetails2018Revised
    Inherits Telerik.WinControls.UI.RadForm

#Region "DataGrid_Event"

    ''' <summary>
    ''' Ensures every edited row, whether the new-row placeholder or an existing row, carries a
    ''' Rowid. An existing id is never replaced here, so editing a row keeps its identity.
    ''' </summary>
    Private Sub DgvSuperannuation_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvSuperannuation.CellEndEdit
        If DgvSuperannuation.MasterView.TableAddNewRow.IsCurrent = True Then

            ' Convert.ToString turns Nothing into "", so both a null and an empty cell count as
            ' missing.
            If Convert.ToString(DgvSuperannuation.MasterView.TableAddNewRow.Cells("Rowid").Value) = "" Then
                DgvSuperannuation.MasterView.TableAddNewRow.Cells("Rowid").Value = Guid.NewGuid.ToString
            End If

        Else
            If Convert.ToString(DgvSuperannuation.Rows(e.RowIndex).Cells("Rowid").Value) = "" Then
                DgvSuperannuation.Rows(e.RowIndex).Cells("Rowid").Value = Guid.NewGuid.ToString
            End If

        End If

    End Sub

    ''' <summary>
    ''' Unlike CellEndEdit, this overwrites Rowid with a fresh GUID, even if one was assigned while
    ''' the row was still the new-row placeholder.
    ''' </summary>
    Private Sub DgvSuperannuation_UserAddedRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowEventArgs) Handles DgvSuperannuation.UserAddedRow

        If Not DgvSuperannuation.Rows.Count < 1 Then
            DgvSuperannuation.Rows(e.Row.Index).Cells("Rowid").Value = Guid.NewGuid.ToString
        End If

    End Sub
    Private Sub DgvSuperannuation_UserAddingRow(sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles DgvSuperannuation.UserAddingRow
        Dim CurrentRow As Telerik.WinControls.UI.GridViewNewRowInfo = DgvSuperannuation.MasterView.TableAddNewRow
        CurrentRow = Nothing
    End Sub
    ''' <summary>
    ''' With sCheck 0 (the default) and a year after 2017, rebuilds the section list of column 3 in
    ''' DgvChapterVIAOthers from age category and residency, then warns about a saved 80TTA/80TTB
    ''' row that does not fit. With sCheck 1 it only reminds that 80CCD(2)/80CCH gross amounts
    ''' belong in salary. Both warnings are skipped while fetchingdata is set.
    ''' </summary>
    Private Sub ShowMsg80CCD1_ShowHide80TTA_B(Optional ByVal sCheck As Integer = 0)
        Dim sectionCat As String = String.Empty
        Dim sDeducteeResident As String = String.Empty

        If gCurrentFinyear > 2017 And sCheck = 0 Then
            Dim dt As New DataTable
            ' Quotes in the org and deductee ids are doubled before being embedded in the SQL
            ' literal.
            dt = ClsDLDataManager.ReturnDT("Select RecState,IsDeducteeResident From DeducteeMaster Where OrgID = '" & Convert.ToString(My.Settings.gCurrentOrgID).Replace("'", "''") & "' AND DeducteeID = '" & Convert.ToString(My.Settings.G_DeducteeID).Replace("'", "''") & "'")

            If dt.Rows.Count > 0 Then
                ' sDeducteeResident stays "" when no row is found or the IsDeducteeResident column
                ' is blank.
                If Not IsDBNull(dt.Rows(0).Item(1).ToString) And dt.Rows(0).Item(1).ToString <> "" Then
                    sDeducteeResident = dt.Rows(0).Item(1).ToString
                End If
                ' Only a resident "Y" passes sectionCat "2" to GetEmpCategory; any other value
                ' passes an empty string.
                If (sDeducteeResident = "Y") Then
                    sectionCat = "2"
                End If

            End If

            Dim AgeCat As String = String.Empty
            ' The gender argument is 0 for "Male" or a blank selection and 1 for any other text.
            Dim empCat As String = GetEmpCategory(gCurrentFinyear, DateTimePickerDOB.Value, sectionCat, IIf(CmbGender.Text = "Male" Or CmbGender.Text = "", 0, 1))
            ' G and W always get 80TTA, while VS and S get 80TTA only when resident "Y" and
            ' otherwise 80TTB. Any other category leaves AgeCat empty, which falls to the 80TTB
            ' lists below.
            Select Case empCat
                Case "G", "W"
                    AgeCat = "80TTA"
                Case "VS", "S"
                    If (sDeducteeResident = "Y") Then
                        AgeCat = "80TTA"
                    Else
                        AgeCat = "80TTB"
                    End If

            End Select

            ' Within each branch the lists grow by year: 2018 has 15 entries, 2019 onward 17
            ' (adding 80EEA and 80EEB), and 2023 onward 19 (adding the two 80CCH entries).
            ' Example: a resident senior in 2021 gets the 17-entry list containing 80TTA.
            If AgeCat = "80TTA" Then '80TTB applicable for senior citizen
                If (gCurrentFinyear >= 2023) Then
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)", "Deduction under section 80CCH (Agnipath Scheme)", "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
                ElseIf gCurrentFinyear >= 2019 Then
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                Else
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTA", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                End If
            Else
                ' These lists match the ones above except that 80TTB takes the place of 80TTA.
                If (gCurrentFinyear >= 2023) Then
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)", "Deduction under section 80CCH (Agnipath Scheme)", "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}
                ElseIf gCurrentFinyear >= 2019 Then
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80EEA", "Deduction under section 80EEB", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                Else
                    CType(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"Deduction under section 80CCF", "Deduction under section 80CCG", "Deduction under section 80D", "Deduction under section 80DD", "Deduction under section 80DDB", "Deduction under section 80E", "Deduction under section 80EE", "Deduction under section 80G", "Deduction under section 80GG", "Deduction under section 80GGA", "Deduction under section 80GGC", "Deduction under section 80TTB", "Deduction under section 80U", "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCD(1B)"}
                End If
            End If

            ' The branches below are mutually exclusive, so this counter ends at 0 or 1.
            Dim IsCountXXIA = 0
            If Not fetchingdata Then
                ' A saved row is flagged when it uses the section not offered to this category.
                ' G/W and resident seniors are checked for 80TTB, and non-resident ("N" or blank)
                ' seniors for 80TTA. A residency value other than Y, N or blank triggers no check.
                If (empCat = "G" Or empCat = "W") And AgeCat = "80TTA" Then

                    ' The filter runs on the in-memory DataTable, and rows with GrossAmt of zero
                    ' or less are ignored.
                    If ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTB' AND GrossAmt>0").Length > 0 Then
                        IsCountXXIA = IsCountXXIA + 1
                    End If
                ElseIf (empCat = "VS" Or empCat = "S") And sDeducteeResident = "Y" Then

                    If ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTB' AND GrossAmt>0").Length > 0 Then
                        IsCountXXIA = IsCountXXIA + 1
                    End If
                ElseIf (empCat = "VS" Or empCat = "S") And (sDeducteeResident = "N" Or sDeducteeResident = "") Then

                    If ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='Deduction under section 80TTA' AND GrossAmt>0").Length > 0 Then
                        IsCountXXIA = IsCountXXIA + 1
                    End If
                End If

                If IsCountXXIA > 0 Then
                    ShowMessage("Please check the amount of deduction u/s 80TTA/80TTB", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        End If


        ' The sCheck 1 path runs independently of the list rebuild above and is also suppressed
        ' while data is being fetched.
        If sCheck = 1 And Not fetchingdata Then
            Dim forchValues As String = "Any other including 80CCD(2) [Employer's cont. to NPS]"
            ' The description contains "Employer's", so its apostrophe is doubled to stay inside
            ' the single-quoted DataTable.Select literal.
            forchValues = forchValues.Replace("'", "''")
            ' For 2018 to 2022 only the 80CCD(2) entry triggers the reminder.
            If gCurrentFinyear > 2017 And gCurrentFinyear < 2023 Then
                If (ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("Description='" & forchValues & "' AND GrossAmt>0").Length() > 0) Then
                    'Show Pop-up message
                    ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2) " & vbCrLf & "[Employer's cont. to NPS] is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
            ' This text has no apostrophe, so no escaping is needed. From 2023 only the plain
            ' 80CCH entry (not 80CCH(1)) or the 80CCD(2) entry triggers the reminder.
            forchValues = "Deduction under section 80CCH (Agnipath Scheme)"
            If gCurrentFinyear >= 2023 Then
                ' Here the 80CCD(2) text is written with its apostrophe already doubled inside the
                ' filter.
                If (ObjSalaryRevised.DSSalary.Tables("SalaryDeductionOthers").Select("(Description='" & forchValues & "' OR Description='Any other including 80CCD(2) [Employer''s cont. to NPS]') AND GrossAmt>0").Length() > 0) Then
                    'Show Pop-up message
                    ShowMessage("Please ensure that 'Gross amount' entered in 80CCD(2)/80CCH " & vbCrLf & "is included in 'Total amount of salary'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If

        End If


    End Sub
#End Region


    ''' <summary>
    ''' The amount is recalculated first, and only then is the field unlocked.
    ''' </summary>
    Private Sub ChkStandarddeduction_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkStandarddeduction.CheckStateChanged

        CheckStandardDeductionCal()
        SetBackColorField()

    End Sub

    ''' <summary>
    ''' Unlocks TxtFld337A for editing whatever the checkbox state. DoEvents lets pending UI
    ''' messages run so the change shows at once.
    ''' </summary>
    Private Sub SetBackColorField()
        TxtFld337A.BackColor = Color.White
        TxtFld337A.ReadOnly = False
        TxtFld337A.Enabled = True
        Application.DoEvents()
    End Sub

    Private Sub CheckStandardDeductionCal()
        ' Val gives 0 for blank or non-numeric text. Example: 1a = 300000, 2 = 20000 and the rest
        ' blank give 280000.
        Dim totalAmount As Double = Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text) + Val(txtTaxSal.Text)

        ' Cases are tested top-down, so each year takes the first match. The caps are 75000 for
        ' 2024+ under 115BAC, otherwise 50000 for 2019+, 40000 for 2018, and 0 before 2018.
        Select Case gCurrentFinyear
            Case Is >= 2024
                If ObjSalaryRevised.regime115BAC Then
                    If ChkStandarddeduction.Checked = True Then
                        ' When ticked, the deduction is the smaller of the cap and totalAmount,
                        ' passed through NonNegativeValue. Example: 280000 gives "75000" and 30000
                        ' gives "30000".
                        If totalAmount > 75000 Then
                            TxtFld337A.Text = "75000"
                        Else
                            TxtFld337A.Text = Convert.ToString(NonNegativeValue(totalAmount))
                        End If
                    Else
                        ' When unticked, the typed value is kept but clamped to the cap. Example:
                        ' 90000 becomes 75000, while 60000 stays as typed.
                        TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 75000, 75000, TxtFld337A.Text)
                    End If
                Else
                    If ChkStandarddeduction.Checked = True Then
                        If totalAmount > 50000 Then
                            TxtFld337A.Text = "50000"
                        Else
                            TxtFld337A.Text = Convert.ToString(NonNegativeValue(totalAmount))
                        End If
                    Else
                        TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
                    End If
                End If
            Case Is >= 2023
                If ChkStandarddeduction.Checked = True Then
                    If totalAmount > 50000 Then
                        TxtFld337A.Text = "50000"
                    Else
                        TxtFld337A.Text = Convert.ToString(NonNegativeValue(totalAmount))
                    End If
                Else
                    TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
                End If
            Case Is >= 2019
                ' In 2019 the regime flag is ignored. From 2020 to 2022 the new regime forces 0
                ' whatever the checkbox says.
                If (ObjSalaryRevised.regime115BAC) And gCurrentFinyear >= 2020 Then
                    TxtFld337A.Text = "0"
                ElseIf ChkStandarddeduction.Checked = True Then
                    If totalAmount > 50000 Then
                        TxtFld337A.Text = "50000"
                    Else
                        TxtFld337A.Text = Convert.ToString(NonNegativeValue(totalAmount))
                    End If
                Else
                    TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
                End If
            Case 2018
                If ChkStandarddeduction.Checked = True Then
                    If totalAmount > 40000 Then
                        TxtFld337A.Text = "40000"
                    Else
                        TxtFld337A.Text = Convert.ToString(NonNegativeValue(totalAmount))
                    End If
                Else
                    TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 40000, 40000, TxtFld337A.Text)
                End If
            Case Else
                TxtFld337A.Text = "0"
        End Select

        ' Persists the checkbox state on ObjSalaryRevised, whichever branch ran above.
        ObjSalaryRevised.IsStandardDeduction = ChkStandarddeduction.Checked

    End Sub


    ''' <summary>
    ''' Shared by both income boxes, with TxtFld7 always set to their sum. The two branches together
    ''' reject negative house-property income under 115BAC for every year from 2020 on, and the
    ''' other-source box is never checked. Nothing runs while CmbLoadType is set.
    ''' </summary>
    Private Sub txtHPIncome_TextChanged(sender As Object, e As EventArgs) Handles txtHPIncome.TextChanged, txtOtherSource1922B.TextChanged
        If Not CmbLoadType Then
            If ObjSalaryRevised.regime115BAC And gCurrentFinyear >= 2023 Then  'Negative value allowed only in Old Tax Regime
                If Val(txtHPIncome.Text) < 0 Then
                    ShowMessage("Negative value is not allowed in new Tax regime", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    ' Resetting Text re-raises this handler, which then sees 0 and only recomputes
                    ' the sum. Example: -20000 and 5000 under the new regime give TxtFld7 = 5000.
                    txtHPIncome.Text = "0"
                End If
            ElseIf (ObjSalaryRevised.regime115BAC And gCurrentFinyear >= 2020) And (gCurrentFinyear <= 2022) Then  'Negative value allowed only in Old Tax Regime
                If Val(txtHPIncome.Text) < 0 Then
                    ShowMessage("Negative value is not allowed in new Tax regime", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtHPIncome.Text = "0"
                End If
            End If

            TxtFld7.Text = Convert.ToString(Val(txtHPIncome.Text) + Val(txtOtherSource1922B.Text))
        End If
    End Sub


    ''' <summary>
    ''' Copies the current deductee and organisation ids into form fields once the form is
    ''' displayed.
    ''' </summary>
    Private Sub FrmSalaryDetails2018Revised_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        empid = My.Settings.G_DeducteeID
        Orgid = My.Settings.gCurrentOrgID
    End Sub

    ''' <summary>
    ''' Both combos share this handler, but only CmbIsNewResimeYesNo's index is read, and its
    ''' meaning flips by year. Index 1 means the new regime from 2023 but the old regime for 2020 to
    ''' 2022. For 2019 and earlier the flag is left unchanged and no recalculation runs.
    ''' </summary>
    Private Sub CmbIsNewResimeYesNo_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles CmbIsNewResimeYesNo.SelectedIndexChanged, CmbIsNewResimeNoYes.SelectedIndexChanged
        If gCurrentFinyear >= 2023 Then
            ObjSalaryRevised.regime115BAC = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, True, False)
            CalcTaxDeposit()
            UpdateTDSDetails()
        ElseIf gCurrentFinyear > 2019 And gCurrentFinyear <= 2022 Then
            ObjSalaryRevised.regime115BAC = IIf(CmbIsNewResimeYesNo.SelectedIndex = 1, False, True)
            CalcTaxDeposit()
            UpdateTDSDetails()
        End If

        TxtFld337A.Enabled = True
        TxtFld4c.Enabled = True

        ' Only organisation types "A" and "S" re-enable TxtFld4b and its label, and other types
        ' leave them as they were.
        Dim objCurrentOrgType As String = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, False)
        If objCurrentOrgType = "A" Or objCurrentOrgType = "S" Then
            Label4.Enabled = True
            TxtFld4b.Enabled = True
        End If

        ' From 2023 the new-regime calculation runs even when the old regime is chosen. Before
        ' that it runs only when the flag is set.
        If gCurrentFinyear >= 2023 Then
            TaxCalNewRegime2020()
        ElseIf ObjSalaryRevised.regime115BAC Then
            TaxCalNewRegime2020()
        End If

        ' Runs Button6's handler directly so the form refreshes as though it were clicked, then
        ' starts timerRezemeChanged.
        Button6_Click(Button6, New EventArgs())
        timerRezemeChanged.Enabled = True
    End Sub
    ''' <summary>
    ''' Returns 0 for zero or negative input and the value itself otherwise. Example: -5 gives 0 and
    ''' 1200 gives 1200.
    ''' </summary>
    Public Function IsLessthanZero(ByVal value As Double) As Double
        If Val(value) <= 0 Then
            Return 0
        Else
            Return value
        End If
    End Function
End Class
