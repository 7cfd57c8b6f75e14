' Manages the monthly salary grid of the RFA calculation form: summing each month's row,
' sanitising and storing the taxable entertainment allowance entries, copying a value down to
' later months on Enter, and saving, resetting or closing. Month boxes are numbered 1 to 12 from
' April to March, and box n maps to index n-1 of the arrays on ClientSalaryObject. Each allowance
' edit cleans the text, stores it, recomputes that month's total and then calls SumFields. The
' GotFocus handler must record SelectedTextBox before the Enter fill in the KeyDown handler can
' act.
Option Compare Text
Imports System.Text.RegularExpressions
Imports DataAccessLayer
Imports Telerik.WinControls.UI

Partial Public Class frmSalaryRFACalculation
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Adds the nine February components (box 11) into txtTotal11, with any non-numeric box counted
    ''' as 0. For example, basic 1000 and bonus "abc" give 1000. The total goes to txtRFATotal(10)
    ''' and the column totals are then refreshed.
    ''' </summary>
    Sub SumFieldsMonthFebruary()
        Try
            ' IIf evaluates both branches, so CDbl only ever receives either numeric text or 0.
            txtTotal11.Text = (CDbl(IIf(IsNumeric(txtBasicSalary11.Text), txtBasicSalary11.Text, 0)) + CDbl(IIf(IsNumeric(txtDearnessAllowance11.Text), txtDearnessAllowance11.Text, 0)) + CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage11.Text), txtCommissionTurnoverPercentage11.Text, 0)) + CDbl(IIf(IsNumeric(txtCommissionFixed11.Text), txtCommissionFixed11.Text, 0)) + CDbl(IIf(IsNumeric(txtBonus11.Text), txtBonus11.Text, 0)) + CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement11.Text), txtLeaveSalaryBeforeRetirement11.Text, 0)) + CDbl(IIf(IsNumeric(txtAnyOtherSalary11.Text), txtAnyOtherSalary11.Text, 0)) + CDbl(IIf(IsNumeric(txtTaxableAllowance11.Text), txtTaxableAllowance11.Text, 0)) + CDbl(IIf(IsNumeric(txtTaxableEntAllowance11.Text), txtTaxableEntAllowance11.Text, 0)))
            ClientSalaryObject.txtRFATotal(10) = CheckNumericValue(txtTotal11.Text)
            SumFieldsVertically()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same row sum for March, the twelfth box, stored at index 11.
    ''' </summary>
    Sub SumFieldsMonthMarch()
        Try
            txtTotal12.Text = (CDbl(IIf(IsNumeric(txtBasicSalary12.Text), txtBasicSalary12.Text, 0)) + CDbl(IIf(IsNumeric(txtDearnessAllowance12.Text), txtDearnessAllowance12.Text, 0)) + CDbl(IIf(IsNumeric(txtCommissionTurnoverPercentage12.Text), txtCommissionTurnoverPercentage12.Text, 0)) + CDbl(IIf(IsNumeric(txtCommissionFixed12.Text), txtCommissionFixed12.Text, 0)) + CDbl(IIf(IsNumeric(txtBonus12.Text), txtBonus12.Text, 0)) + CDbl(IIf(IsNumeric(txtLeaveSalaryBeforeRetirement12.Text), txtLeaveSalaryBeforeRetirement12.Text, 0)) + CDbl(IIf(IsNumeric(txtAnyOtherSalary12.Text), txtAnyOtherSalary12.Text, 0)) + CDbl(IIf(IsNumeric(txtTaxableAllowance12.Text), txtTaxableAllowance12.Text, 0)) + CDbl(IIf(IsNumeric(txtTaxableEntAllowance12.Text), txtTaxableEntAllowance12.Text, 0)))
            ClientSalaryObject.txtRFATotal(11) = CheckNumericValue(txtTotal12.Text)
            SumFieldsVertically()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Escape closes the form. Enter copies the focused field's value into every enabled field in
    ''' Panel2 that has the same name but a higher number. For example, 500 in txtBonus3 fills
    ''' txtBonus4 through txtBonus12.
    ''' </summary>
    Private Sub frmSalaryRFACalculation_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter And SelectedTextBox <> "" Then
            Dim ctl As Control = Nothing
            Dim ctls As Object
            ctls = Me.Controls.Find(SelectedTextBox, True)
            If ctls.Length = 1 Then
                ctl = ctls(0)
            End If
            If Not ctl.ContainsFocus Then Exit Sub
            ' The initial read is replaced by a type-specific value: dropdowns carry their
            ' SelectedIndex and checkboxes carry Checked, stored as a Double.
            Dim FromMonthAmount As Double = CheckNumericValue(ctl.Text)
            If TypeOf ctl Is RadTextBox Then
                FromMonthAmount = CheckNumericValue(CType(ctl, RadTextBox).Text)
            ElseIf TypeOf ctl Is RadDropDownList Then
                FromMonthAmount = CType(ctl, RadDropDownList).SelectedIndex
            ElseIf TypeOf ctl Is CheckBox Then
                FromMonthAmount = CType(ctl, CheckBox).Checked
            End If
            Dim CurrentFieldName As String = ""
            ' Splits a name such as "txtBonus3" into the number 3 and the stem "txtBonus". The
            ' number is compared as an integer, so 10 counts as later than 3.
            Dim intNumericPartofConrolName As Integer = Regex.Match(SelectedTextBox, "\d+").Value
            Dim strAlphabetPartofConrolName As String = Regex.Replace(SelectedTextBox, "\d+", "")
            For Each Ctrl As Control In Panel2.Controls
                CurrentFieldName = Regex.Replace(Ctrl.Name, "\d+", "")
                ' The stems are lowercased before comparing, so differences in case between
                ' control names do not stop a match.
                If CurrentFieldName.ToLower = strAlphabetPartofConrolName.ToLower Then
                    If CInt(Regex.Match(Ctrl.Name, "\d+").Value) > intNumericPartofConrolName Then
                        ' Disabled months keep their own values and are skipped.
                        If Ctrl.Enabled Then
                            If TypeOf Ctrl Is RadTextBox Then
                                Ctrl.Text = FromMonthAmount
                            ElseIf TypeOf Ctrl Is RadDropDownList Then
                                CType(Ctrl, RadDropDownList).SelectedIndex = FromMonthAmount
                            ElseIf TypeOf ctl Is CheckBox Then
                                CType(Ctrl, CheckBox).Checked = FromMonthAmount
                            End If
                        End If

                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the value as a Double when IsNumeric accepts it, and 0 otherwise. For example,
    ''' "12.5" gives 12.5 and "abc" gives 0. Every total and stored amount in this form goes through
    ''' it.
    ''' </summary>
    Function CheckNumericValue(strValue As Object) As Double
        CheckNumericValue = IIf(IsNumeric(strValue), strValue, 0)
    End Function

    ''' <summary>
    ''' Because of Option Compare Text, Action matches "Enabled" or "Disabled" in any case. Any
    ''' other string changes nothing but still pumps messages.
    ''' </summary>
    Sub EnableDisableControl(obj As RadTextBox, Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = System.Drawing.Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = System.Drawing.Color.LightGray
        End If
        ' Processes pending window messages so the new state and colour are painted immediately.
        Application.DoEvents()
    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub


    ''' <summary>
    ''' The form closes only when SaveData reports success, so a failed save leaves it open with the
    ''' error shown.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        If SaveData() Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the salary record exists and the save and reload finish without an
    ''' exception. Any exception's message is shown and the result stays False.
    ''' </summary>
    Function SaveData() As Boolean
        Dim IsDataSaved As Boolean = False
        If Not ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) Then Exit Function
        Try
            If SalaryObject Is Nothing Then SalaryObject = New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
            ' The SELECT matches no rows because 1=2 is never true, so it only supplies the
            ' table's column layout for saving the in-memory ScheduleSSalaryDetail table.
            ClsDLDataManager.SaveDT(ClientSalaryObject.DSSalary.Tables("ScheduleSSalaryDetail"), "SELECT * FROM ScheduleSSalaryDetail WHERE 1=2", "")
            ' Rebuilds ClientSalaryObject from the stored data so the form's object reflects what
            ' was just saved.
            ClientSalaryObject = New ClsClientSalaryDetails2021(SalaryObject.Salaryid, PeriodTypeID, IsYearly, My.Settings.gCurrentUserID, False)
            IsDataSaved = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            IsDataSaved = True
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
        Return IsDataSaved
    End Function

    ''' <summary>
    ''' After a Yes answer, zeroes TaxableEntAllowance in every row of this schedule with
    ''' PeriodTypeID above 0, then saves and closes if the save succeeds.
    ''' </summary>
    Private Sub resetButton_Click(sender As Object, e As EventArgs) Handles resetButton.Click
        If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
            ' Single quotes in the id are doubled so the value stays inside the SQL string
            ' literal.
            ClsDLDataManager.executequery("UPDATE ScheduleSSalaryDetail SET TaxableEntAllowance=0 WHERE ScheduleSId='" & Replace(CStr(SalaryObject.Salaryid), "'", "''") & "' AND PeriodTypeID > 0", True)
            If SaveData() Then Me.Close()
        End If
    End Sub

    Private Sub cancelButton_Click(sender As Object, e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles edits to April's allowance box. The IsFormLoaded guard skips cleaning and storing
    ''' while the form is still being filled, but SumFields runs either way.
    ''' </summary>
    Private Sub txtTaxableEntAllowance1_TextChanged(sender As Object, e As EventArgs) Handles txtTaxableEntAllowance1.TextChanged
        If IsFormLoaded Then
            ' Removes lowercase letters and every run of non-word characters other than '.',
            ' including ',' and '-'. For example, "1,250.50" becomes 1250.5 and "-300" becomes 300. Uppercase
            ' letters remain, which makes the text non-numeric, so it becomes 0.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Box 1 is stored at index 0 and feeds April's row total.
            ClientSalaryObject.txtTaxableEntAllowance(0) = CheckNumericValue(txtTaxableEntAllowance1.Text)
            SumFieldsMonthApril()
        End If
        SumFields()
    End Sub

    Private Sub txtTaxableEntAllowance2_TextChanged(sender As Object, e As EventArgs) Handles txtTaxableEntAllowance2.TextChanged
        If IsFormLoaded Then
            ' Writing the cleaned text back raises TextChanged again. That second call finds
            ' numeric text and does not replace it.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Each of the following handlers repeats this pattern for its own month, storing box n
            ' at index n-1.
            ClientSalaryObject.txtTaxableEntAllowance(1) = CheckNumericValue(txtTaxableEntAllowance2.Text)
            SumFieldsMonthMay()
        End If
        SumFields()
    End Sub

    Private Sub txtTaxableEntAllowance3_TextChanged(sender As Object, e As EventArgs) Handles txtTaxableEntAllowance3.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientSalaryObject.txtTaxableEntAllowance(2) = CheckNumericValue(txtTaxableEntAllowance3.Text)
            SumFieldsMonthJune()
        End If
        SumFields()
    End Sub

    Private Sub txtTaxableEntAllowance4_TextChanged(sender As Object, e As EventArgs) Handles txtTaxableEntAllowance4.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientSalaryObject.txtTaxableEntAllowance(3) = CheckNumericValue(txtTaxableEntAllowance4.Text)
            SumFieldsMonthJuly()
        End If
        SumFields()
    End Sub

    Private Sub txtTaxableEntAllowance5_TextChanged(sender As Object, e As EventArgs) Handles txtTaxableEntAllowance5.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientSalaryObject.txtTaxableEntAllowance(4) = CheckNumericValue(txtTaxableEntAllowance5.Text)
            SumFieldsMonthAugust()
        End If
        SumFields()
    End Sub

    Private Sub txtTaxableEntAllowance6_TextChanged(sender As Object, e As EventArgs) Handles txtTaxableEntAllowance6.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientSalaryObject.txtTaxableEntAllowance(5) = CheckNumericValue(txtTaxableEntAllowance6.Text)
            SumFieldsMonthSeptember()
        End If
        SumFields()
    End Sub

    Private Sub txtTaxableEntAllowance7_TextChanged(sender As Object, e As EventArgs) Handles txtTaxableEntAllowance7.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientSalaryObject.txtTaxableEntAllowance(6) = CheckNumericValue(txtTaxableEntAllowance7.Text)
            SumFieldsMonthOctober()
        End If
        SumFields()
    End Sub

    Private Sub txtTaxableEntAllowance8_TextChanged(sender As Object, e As EventArgs) Handles txtTaxableEntAllowance8.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientSalaryObject.txtTaxableEntAllowance(7) = CheckNumericValue(txtTaxableEntAllowance8.Text)
            SumFieldsMonthNovember()
        End If
        SumFields()
    End Sub

    Private Sub txtTaxableEntAllowance9_TextChanged(sender As Object, e As EventArgs) Handles txtTaxableEntAllowance9.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientSalaryObject.txtTaxableEntAllowance(8) = CheckNumericValue(txtTaxableEntAllowance9.Text)
            SumFieldsMonthDecember()
        End If
        SumFields()
    End Sub

    Private Sub txtTaxableEntAllowance10_TextChanged(sender As Object, e As EventArgs) Handles txtTaxableEntAllowance10.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientSalaryObject.txtTaxableEntAllowance(9) = CheckNumericValue(txtTaxableEntAllowance10.Text)
            ' Box 10 is January, which calls the January row sum.
            SumFieldsMonthJanuary()
        End If
        SumFields()
    End Sub

    Private Sub txtTaxableEntAllowance11_TextChanged(sender As Object, e As EventArgs) Handles txtTaxableEntAllowance11.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientSalaryObject.txtTaxableEntAllowance(10) = CheckNumericValue(txtTaxableEntAllowance11.Text)
            ' Box 11 is February, which calls the February row sum.
            SumFieldsMonthFebruary()
        End If
        SumFields()
    End Sub

    Private Sub txtTaxableEntAllowance12_TextChanged(sender As Object, e As EventArgs) Handles txtTaxableEntAllowance12.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClientSalaryObject.txtTaxableEntAllowance(11) = CheckNumericValue(txtTaxableEntAllowance12.Text)
            ' Box 12 is March, the last month of the grid.
            SumFieldsMonthMarch()
        End If
        SumFields()
    End Sub

    ''' <summary>
    ''' One handler serves all twelve allowance boxes. It records the focused box's name so an Enter
    ''' press copies that box's value into the later months.
    ''' </summary>
    Private Sub txtTaxableEntAllowance1_GotFocus(sender As Object, e As EventArgs) Handles txtTaxableEntAllowance12.GotFocus, txtTaxableEntAllowance11.GotFocus, txtTaxableEntAllowance10.GotFocus, txtTaxableEntAllowance9.GotFocus, txtTaxableEntAllowance8.GotFocus, txtTaxableEntAllowance7.GotFocus, txtTaxableEntAllowance6.GotFocus, txtTaxableEntAllowance5.GotFocus, txtTaxableEntAllowance4.GotFocus, txtTaxableEntAllowance3.GotFocus, txtTaxableEntAllowance2.GotFocus, txtTaxableEntAllowance1.GotFocus
        SelectedTextBox = sender.name
    End Sub
End Class
