' Keeps one monthly breakdown of a child hostel allowance in step with its form and saves it. Each
' edit to rows 21 to 24 cleans the amount, has AllowancesCalculation split it into exempted and
' taxable parts, and writes all three figures into the matching slot of
' ChildrenHostelAllowanceDetails2021. OtherSumFunc then re-adds all 24 rows into the totals.
' SaveData checks the children dropdowns and error providers, then writes the detail table and the
' summary row. IsFormLoaded gates both the edit handlers and the database writes. Option Compare
' Text makes the "=" string comparisons in this file case-insensitive.
Option Compare Text

Imports System.Text.RegularExpressions

Partial Public Class frmChildHostelAllowance
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Row 21 maps to zero-based slot 20 of the monthly arrays. Rows 22, 23 and 24 use slots 21, 22
    ''' and 23 the same way.
    ''' </summary>
    Private Sub txtAllowanceReceived21_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAllowanceReceived21.TextChanged
        ' Nothing runs until IsFormLoaded is True, so text set while the form fills its boxes
        ' doesn't recompute rows or overwrite stored slots.
        If IsFormLoaded = True Then
            'Changing Allowance Amount Cannot Enable/Disable Children dropdown
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not (sender.name.ToString.Contains("ddlNoOfChildren")) Then
                ' Removes lowercase letters and every character that is neither a word character
                ' nor a dot. For example, "1,200" matches, becomes "1200", and CheckNumericValue
                ' turns it into 1200. Setting sender.Text raises TextChanged again. On that second
                ' pass the text is numeric and has no match, so the handler goes on without
                ' changing the text again.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(20) = CheckNumericValue(txtAllowanceReceived21.Text)
            ' The dropdown's SelectedIndex is stored and later passed as the child count, so the
            ' item order in the list must match the counts.
            ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(20) = ddlNoOfChildren21.SelectedIndex
            Dim obj2012mgr As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim Entry As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' The fourth argument is the current financial year and the fifth is the regime flag
            ' from SalaryObject. The returned HRAValues carries the exempted and taxable amounts
            ' for this row.
            Entry = obj2012mgr.ChildrenHostelAllowance(CShort(CheckNumericValue(ddlNoOfChildren21.SelectedIndex)), CheckNumericValue(txtAllowanceReceived21.Text), True, modCommon.gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA21.Text = CheckNumericValue(Entry.ExemptedAllowance)
            txtTA21.Text = CheckNumericValue(Entry.TaxableAllowance)
            ' The amounts are read back from the text boxes, so each stored slot holds the number
            ' the user sees.
            ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(20) = CheckNumericValue(txtEA21.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(20) = CheckNumericValue(txtTA21.Text)
            ' Every edit sets this slot's computed flag back to False.
            ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(20) = False

            ' Totals are recomputed after every row change so the total boxes never lag behind a
            ' single edit.
            OtherSumFunc()
        End If
    End Sub

    Private Sub txtAllowanceReceived22_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAllowanceReceived22.TextChanged
        If IsFormLoaded = True Then
            'Changing Allowance Amount Cannot Enable/Disable Children dropdown
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not (sender.name.ToString.Contains("ddlNoOfChildren")) Then
                ' Same cleaning as row 21. A blank box ends up as 0, because CheckNumericValue
                ' returns 0 for empty text.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(21) = CheckNumericValue(txtAllowanceReceived22.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(21) = ddlNoOfChildren22.SelectedIndex
            Dim obj2012mgr As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim Entry As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' Row 22 is recomputed from its own dropdown and amount only. Other rows keep their
            ' stored values.
            Entry = obj2012mgr.ChildrenHostelAllowance(CShort(CheckNumericValue(ddlNoOfChildren22.SelectedIndex)), CheckNumericValue(txtAllowanceReceived22.Text), True, modCommon.gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA22.Text = CheckNumericValue(Entry.ExemptedAllowance)
            txtTA22.Text = CheckNumericValue(Entry.TaxableAllowance)
            ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(21) = CheckNumericValue(txtEA22.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(21) = CheckNumericValue(txtTA22.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(21) = False

            OtherSumFunc()
        End If
    End Sub

    Private Sub txtAllowanceReceived23_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAllowanceReceived23.TextChanged
        If IsFormLoaded = True Then
            'Changing Allowance Amount Cannot Enable/Disable Children dropdown
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not (sender.name.ToString.Contains("ddlNoOfChildren")) Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Slot 22 belongs to row 23.
            ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(22) = CheckNumericValue(txtAllowanceReceived23.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(22) = ddlNoOfChildren23.SelectedIndex
            Dim obj2012mgr As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim Entry As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' Row 23 gets its exempted and taxable split from this call.
            Entry = obj2012mgr.ChildrenHostelAllowance(CShort(CheckNumericValue(ddlNoOfChildren23.SelectedIndex)), CheckNumericValue(txtAllowanceReceived23.Text), True, modCommon.gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA23.Text = CheckNumericValue(Entry.ExemptedAllowance)
            txtTA23.Text = CheckNumericValue(Entry.TaxableAllowance)
            ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(22) = CheckNumericValue(txtEA23.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(22) = CheckNumericValue(txtTA23.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(22) = False

            OtherSumFunc()
        End If
    End Sub

    Private Sub txtAllowanceReceived24_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAllowanceReceived24.TextChanged
        If IsFormLoaded = True Then
            'Changing Allowance Amount Cannot Enable/Disable Children dropdown
            If Not sender.name.ToString.Contains("ddlNoOfChildren") And Not (sender.name.ToString.Contains("ddlNoOfChildren")) Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Slot 23, the last of the 24 slots, belongs to row 24.
            ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(23) = CheckNumericValue(txtAllowanceReceived24.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(23) = ddlNoOfChildren24.SelectedIndex
            Dim obj2012mgr As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation
            Dim Entry As New DataAccessLayer.ClsSalaryCalculation.AllowancesCalculation.HRAValues
            Entry = obj2012mgr.ChildrenHostelAllowance(CShort(CheckNumericValue(ddlNoOfChildren24.SelectedIndex)), CheckNumericValue(txtAllowanceReceived24.Text), True, modCommon.gCurrentFinyear, SalaryObject.regime115BAC)
            txtEA24.Text = CheckNumericValue(Entry.ExemptedAllowance)
            txtTA24.Text = CheckNumericValue(Entry.TaxableAllowance)
            ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(23) = CheckNumericValue(txtEA24.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(23) = CheckNumericValue(txtTA24.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(23) = False

            ' Row 24 is the final row, but it refreshes the totals in the same way as the others.
            OtherSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the three totals from all 24 rows. It reads the text boxes, not the details arrays.
    ''' </summary>
    Public Sub OtherSumFunc()
        ' CheckNumericValue returns Double, so "+" adds numbers rather than joining strings. For
        ' example, "100", "", "abc" and "50" sum to 150, because blank and non-numeric boxes count
        ' as 0.
        txtAllowanceReceivedTotal.Text = CheckNumericValue(txtAllowanceReceived1.Text) + CheckNumericValue(txtAllowanceReceived2.Text) + CheckNumericValue(txtAllowanceReceived3.Text) + CheckNumericValue(txtAllowanceReceived4.Text) + CheckNumericValue(txtAllowanceReceived5.Text) + CheckNumericValue(txtAllowanceReceived6.Text) + CheckNumericValue(txtAllowanceReceived7.Text) + CheckNumericValue(txtAllowanceReceived8.Text) + CheckNumericValue(txtAllowanceReceived9.Text) + CheckNumericValue(txtAllowanceReceived10.Text) + CheckNumericValue(txtAllowanceReceived11.Text) + CheckNumericValue(txtAllowanceReceived12.Text) + CheckNumericValue(txtAllowanceReceived13.Text) + CheckNumericValue(txtAllowanceReceived14.Text) + CheckNumericValue(txtAllowanceReceived15.Text) + CheckNumericValue(txtAllowanceReceived16.Text) + CheckNumericValue(txtAllowanceReceived17.Text) + CheckNumericValue(txtAllowanceReceived18.Text) + CheckNumericValue(txtAllowanceReceived19.Text) + CheckNumericValue(txtAllowanceReceived20.Text) + CheckNumericValue(txtAllowanceReceived21.Text) + CheckNumericValue(txtAllowanceReceived22.Text) + CheckNumericValue(txtAllowanceReceived23.Text) + CheckNumericValue(txtAllowanceReceived24.Text)
        txtEATotal.Text = CheckNumericValue(txtEA1.Text) + CheckNumericValue(txtEA2.Text) + CheckNumericValue(txtEA3.Text) + CheckNumericValue(txtEA4.Text) + CheckNumericValue(txtEA5.Text) + CheckNumericValue(txtEA6.Text) + CheckNumericValue(txtEA7.Text) + CheckNumericValue(txtEA8.Text) + CheckNumericValue(txtEA9.Text) + CheckNumericValue(txtEA10.Text) + CheckNumericValue(txtEA11.Text) + CheckNumericValue(txtEA12.Text) + CheckNumericValue(txtEA13.Text) + CheckNumericValue(txtEA14.Text) + CheckNumericValue(txtEA15.Text) + CheckNumericValue(txtEA16.Text) + CheckNumericValue(txtEA17.Text) + CheckNumericValue(txtEA18.Text) + CheckNumericValue(txtEA19.Text) + CheckNumericValue(txtEA20.Text) + CheckNumericValue(txtEA21.Text) + CheckNumericValue(txtEA22.Text) + CheckNumericValue(txtEA23.Text) + CheckNumericValue(txtEA24.Text)
        ' The taxable total adds the TA boxes, in the same order as the other totals.
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTA1.Text) + CheckNumericValue(txtTA2.Text) + CheckNumericValue(txtTA3.Text) + CheckNumericValue(txtTA4.Text) + CheckNumericValue(txtTA5.Text) + CheckNumericValue(txtTA6.Text) + CheckNumericValue(txtTA7.Text) + CheckNumericValue(txtTA8.Text) + CheckNumericValue(txtTA9.Text) + CheckNumericValue(txtTA10.Text) + CheckNumericValue(txtTA11.Text) + CheckNumericValue(txtTA12.Text) + CheckNumericValue(txtTA13.Text) + CheckNumericValue(txtTA14.Text) + CheckNumericValue(txtTA15.Text) + CheckNumericValue(txtTA16.Text) + CheckNumericValue(txtTA17.Text) + CheckNumericValue(txtTA18.Text) + CheckNumericValue(txtTA19.Text) + CheckNumericValue(txtTA20.Text) + CheckNumericValue(txtTA21.Text) + CheckNumericValue(txtTA22.Text) + CheckNumericValue(txtTA23.Text) + CheckNumericValue(txtTA24.Text)
    End Sub
    ''' <summary>
    ''' Turns any value into a Double and gives 0 when IsNumeric rejects it, as with Nothing, "" or
    ''' "abc". For example, "12.5" gives 12.5.
    ''' </summary>
    Function CheckNumericValue(ByVal strValue As Object) As Double
        ' IIf evaluates both branches before choosing, so strValue is converted only after
        ' IsNumeric has already accepted it.
        Return CType(IIf(IsNumeric(strValue), strValue, 0), Double)
    End Function

    Public Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        ' Because of Option Compare Text, "enabled" or "ENABLED" also match. Any Action other than
        ' the two names leaves the box unchanged.
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' Processes pending window messages so the new enabled state and colour show at once.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns True only when the validation and saving steps finish without an exception, and the
    ''' close button relies on that result.
    ''' </summary>
    Function SaveData() As Boolean
        ' Clears old error marks first, so only problems from this save attempt stay visible.
        ClearAllErrors()
        'success flag
        Dim flg As Boolean = False
        'check if salary available or not
        If DataAccessLayer.ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then Return flg
        'validate various controls

        Try

            ' Holds the row number taken from each dropdown name, used to pick that row's error
            ' provider.
            Dim intcounter As Integer = 0
            'intialize error provider

            For Each ctrlObj As Control In Panel2.Controls
                ' Hidden rows are skipped, so they raise no validation errors.
                If ctrlObj.Visible = True Then
                    If ctrlObj.Name.Contains("ddlNoOfChildren") Then
                        ' Strips the prefix and leaves the row number. For example,
                        ' "ddlNoOfChildren7" gives "7", which is converted to 7 and selects
                        ' ErrProv(6). Text that doesn't convert throws, and the Catch shows the
                        ' error.
                        intcounter = ctrlObj.Name.Replace("ddlNoOfChildren", "")


                        SetControlErr(CType(ctrlObj, Telerik.WinControls.UI.RadDropDownList), ErrProv(intcounter - 1))
                        ' A BlinkRate of 0 keeps the error icon steady.
                        ErrProv(intcounter - 1).BlinkRate = 0
                    End If
                End If
            Next

            ' When ErrorFlag returns True, Exit Try skips saving, so flg stays False and no
            ' success message appears.
            If ErrorFlag(ErrProv) Then Exit Try

            If ErrorFlag(CompErrProv) Then Exit Try

            If ChildrenHostelAllowanceDetails2021 Is Nothing Then Exit Try

            If IsFormLoaded = True Then
                ' The query selects no rows, so it supplies only the table's columns for SaveDT to
                ' write the in-memory detail rows against.
                DataAccessLayer.ClsDLDataManager.SaveDT(ChildrenHostelAllowanceDetails2021.DSChildrenHostelAllowance.Tables("AllowanceChildrenHostel"), "SELECT * FROM AllowanceChildrenHostel WHERE 1=2", "")
                ' The summary row is written after the detail rows and takes its figures from the
                ' three total boxes. It is marked as computed and monthly (IsYearly=0).
                DataAccessLayer.ClsDLDataManager.executequery("UPDATE AllowanceChildrenHostelSummary SET AllowanceReceived=" & CheckNumericValue(txtAllowanceReceivedTotal.Text) & ", ExemptedAllowance=" & CheckNumericValue(txtEATotal.Text) & ", TaxableAllowance=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", IsAllowanceComputed=1, IsYearly=0 WHERE ParentRefId='" & SalaryObject.Salaryid & "'", True)
                ' Builds a fresh details object from ParentRefID and the current user, so later
                ' edits start from a new instance.
                ChildrenHostelAllowanceDetails2021 = New DataAccessLayer.ClsClientChildrenHostelAllowanceDetails2021(ParentRefID, My.Settings.gCurrentUserID, False)
            End If

            ' flg is set even when IsFormLoaded was False and nothing was written.
            flg = True

            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)

        Catch x As Exception
            ' Any exception from validation or saving is shown to the user, and the method then
            ' returns False.
            ShowMessage(x.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
        Return flg
    End Function

    Private Sub save_grid_changes_and_exit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles save_grid_changes_and_exit.Click
        ' The form closes only after a successful save. On failure it stays open with its error
        ' marks.
        If SaveData() = True Then Me.Close()
    End Sub
End Class
