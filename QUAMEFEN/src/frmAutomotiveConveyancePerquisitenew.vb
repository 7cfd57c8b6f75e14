' Keeps each month's conveyance figures in step between the form's text boxes and the detail
' object's arrays, derives the monthly perquisite and writes the result to the database. A text
' change in a month's boxes runs that month's handler. The handler cleans the text, copies the
' three inputs into the arrays at index suffix minus one, computes the perquisite through
' CalculatePerquisiteValue, stores it and then rebuilds the yearly totals in AutomotiveSumFunc.
' SaveData reads the radio choice. The monthly path clears stored rows and resets the summary, and
' the yearly path saves the detail table and updates the summary. IsFormLoaded gates all handler
' work, and ParentRefID and SalaryObject key every query.
Partial Public Class frmAutomotiveConveyancePerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Shared by all four boxes of one month, including the computed perquisite box. Box suffix 3
    ''' writes array index 2, so suffix n always maps to index n - 1.
    ''' </summary>
    Private Sub txtOfficialExpenditure3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPerquisite3.TextChanged, txtAmoRec3.TextChanged, txtOfficialExpenditure3.TextChanged, txtExpenditureEmployer3.TextChanged
        ' While IsFormLoaded is False, filling the boxes neither rewrites the detail arrays nor
        ' recomputes the totals.
        If Me.IsFormLoaded Then
            ' The pattern keeps only digits, uppercase letters, underscore and ".". A typed "-"
            ' is removed as well, so "1,250.50" reaches CheckNumericValue as "1250.50". When the
            ' cleaned text differs, this assignment raises TextChanged again and re-enters this
            ' handler.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Each of the three inputs is read from its own box, whichever box raised the event,
            ' so all three month 3 slots are refreshed on a change to any one of them.
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(2) = CheckNumericValue(Me.txtExpenditureEmployer3.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(2) = CheckNumericValue(Me.txtOfficialExpenditure3.Text)
            ' AutomotiveSumFunc never reads this recovered-amount array; its yearly total comes
            ' from the txtAmoRec boxes instead.
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2) = CheckNumericValue(Me.txtAmoRec3.Text)
            ' The three inputs are re-read from their boxes, not from the arrays just set.
            ' Example: 5000 - 1200 - 800 passes 3000. The difference can be negative when official
            ' use plus recovery exceed the employer's spending.
            Me.txtPerquisite3.Text = Me.CalculatePerquisiteValue(CheckNumericValue(Me.txtExpenditureEmployer3.Text) - CheckNumericValue(Me.txtOfficialExpenditure3.Text) - CheckNumericValue(Me.txtAmoRec3.Text))
            ' Stores the value as the box holds it after its own cleanup pass, not the raw return
            ' of CalculatePerquisiteValue. Box and array therefore agree.
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(2) = CheckNumericValue(Me.txtPerquisite3.Text)
            ' All yearly totals are rebuilt on every keystroke in any month.
            Me.AutomotiveSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as month 3, using index 3 for suffix 4.
    ''' </summary>
    Private Sub txtOfficialExpenditure4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPerquisite4.TextChanged, txtAmoRec4.TextChanged, txtOfficialExpenditure4.TextChanged, txtExpenditureEmployer4.TextChanged
        ' As in month 3, values put into the month 4 boxes before IsFormLoaded turns True are not
        ' copied into the arrays.
        If Me.IsFormLoaded Then
            ' Lowercase letters, spaces, commas and other symbols are stripped. Text made only of
            ' them becomes empty before CheckNumericValue sees it.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(3) = CheckNumericValue(Me.txtExpenditureEmployer4.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(3) = CheckNumericValue(Me.txtOfficialExpenditure4.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3) = CheckNumericValue(Me.txtAmoRec4.Text)
            ' txtPerquisite4 is one of the boxes this handler listens to, so this assignment can
            ' run the handler again, nested, before the next line stores the value.
            Me.txtPerquisite4.Text = Me.CalculatePerquisiteValue(CheckNumericValue(Me.txtExpenditureEmployer4.Text) - CheckNumericValue(Me.txtOfficialExpenditure4.Text) - CheckNumericValue(Me.txtAmoRec4.Text))
            ' Index 3 gets the perquisite as read back from txtPerquisite4, so it matches what the
            ' user sees for month 4.
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(3) = CheckNumericValue(Me.txtPerquisite4.Text)
            ' Runs only after all four month 4 slots are written, although the totals are read
            ' from the boxes, not the slots.
            Me.AutomotiveSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Month 5 handler: suffix 5 writes index 4, with the same clean, store, compute and total
    ''' order as month 3.
    ''' </summary>
    Private Sub txtOfficialExpenditure5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPerquisite5.TextChanged, txtAmoRec5.TextChanged, txtOfficialExpenditure5.TextChanged, txtExpenditureEmployer5.TextChanged
        If Me.IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(4) = CheckNumericValue(Me.txtExpenditureEmployer5.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(4) = CheckNumericValue(Me.txtOfficialExpenditure5.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4) = CheckNumericValue(Me.txtAmoRec5.Text)
            ' Subtraction order is employer first, then official, then recovered, all re-read from
            ' the boxes after the cleanup above.
            Me.txtPerquisite5.Text = Me.CalculatePerquisiteValue(CheckNumericValue(Me.txtExpenditureEmployer5.Text) - CheckNumericValue(Me.txtOfficialExpenditure5.Text) - CheckNumericValue(Me.txtAmoRec5.Text))
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(4) = CheckNumericValue(Me.txtPerquisite5.Text)
            ' Because totals are rebuilt last, a nested run started by the perquisite assignment
            ' also calls this, and the outer run calls it again with the final values.
            Me.AutomotiveSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Month 6 handler: suffix 6 maps to index 5.
    ''' </summary>
    Private Sub txtOfficialExpenditure6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPerquisite6.TextChanged, txtAmoRec6.TextChanged, txtOfficialExpenditure6.TextChanged, txtExpenditureEmployer6.TextChanged
        If Me.IsFormLoaded Then
            ' The test trips on non-numeric text or on any lowercase letter or symbol, so "1,000"
            ' is rewritten to "1000" even if IsNumeric accepts it.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(5) = CheckNumericValue(Me.txtExpenditureEmployer6.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(5) = CheckNumericValue(Me.txtOfficialExpenditure6.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5) = CheckNumericValue(Me.txtAmoRec6.Text)
            Me.txtPerquisite6.Text = Me.CalculatePerquisiteValue(CheckNumericValue(Me.txtExpenditureEmployer6.Text) - CheckNumericValue(Me.txtOfficialExpenditure6.Text) - CheckNumericValue(Me.txtAmoRec6.Text))
            ' Reading back from txtPerquisite6 means the array holds whatever CheckNumericValue
            ' makes of the displayed text.
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(5) = CheckNumericValue(Me.txtPerquisite6.Text)
            Me.AutomotiveSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Month 7 handler: suffix 7 maps to index 6.
    ''' </summary>
    Private Sub txtOfficialExpenditure7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPerquisite7.TextChanged, txtAmoRec7.TextChanged, txtOfficialExpenditure7.TextChanged, txtExpenditureEmployer7.TextChanged
        If Me.IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(6) = CheckNumericValue(Me.txtExpenditureEmployer7.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(6) = CheckNumericValue(Me.txtOfficialExpenditure7.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6) = CheckNumericValue(Me.txtAmoRec7.Text)
            ' Example: 1000 - 1500 - 0 passes -500. The handler applies no floor of its own, so
            ' what the box shows depends on CalculatePerquisiteValue.
            Me.txtPerquisite7.Text = Me.CalculatePerquisiteValue(CheckNumericValue(Me.txtExpenditureEmployer7.Text) - CheckNumericValue(Me.txtOfficialExpenditure7.Text) - CheckNumericValue(Me.txtAmoRec7.Text))
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(6) = CheckNumericValue(Me.txtPerquisite7.Text)
            ' Month 7's change reaches all four yearly totals here.
            Me.AutomotiveSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Month 8 handler: suffix 8 maps to index 7.
    ''' </summary>
    Private Sub txtOfficialExpenditure8_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPerquisite8.TextChanged, txtAmoRec8.TextChanged, txtOfficialExpenditure8.TextChanged, txtExpenditureEmployer8.TextChanged
        If Me.IsFormLoaded Then
            ' Uppercase letters survive the cleanup. "12A" fails IsNumeric, stays "12A" after
            ' Replace, and its conversion is left to CheckNumericValue.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(7) = CheckNumericValue(Me.txtExpenditureEmployer8.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(7) = CheckNumericValue(Me.txtOfficialExpenditure8.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7) = CheckNumericValue(Me.txtAmoRec8.Text)
            ' Only the perquisite box is written by code. The three input boxes keep what the user
            ' typed, apart from the cleanup above.
            Me.txtPerquisite8.Text = Me.CalculatePerquisiteValue(CheckNumericValue(Me.txtExpenditureEmployer8.Text) - CheckNumericValue(Me.txtOfficialExpenditure8.Text) - CheckNumericValue(Me.txtAmoRec8.Text))
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(7) = CheckNumericValue(Me.txtPerquisite8.Text)
            Me.AutomotiveSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Month 9 handler: suffix 9 maps to index 8.
    ''' </summary>
    Private Sub txtOfficialExpenditure9_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPerquisite9.TextChanged, txtAmoRec9.TextChanged, txtOfficialExpenditure9.TextChanged, txtExpenditureEmployer9.TextChanged
        If Me.IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' The handler raised by the computed box also rewrites these three input slots, with
            ' values unchanged from the boxes.
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(8) = CheckNumericValue(Me.txtExpenditureEmployer9.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(8) = CheckNumericValue(Me.txtOfficialExpenditure9.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8) = CheckNumericValue(Me.txtAmoRec9.Text)
            Me.txtPerquisite9.Text = Me.CalculatePerquisiteValue(CheckNumericValue(Me.txtExpenditureEmployer9.Text) - CheckNumericValue(Me.txtOfficialExpenditure9.Text) - CheckNumericValue(Me.txtAmoRec9.Text))
            ' Stored after the nested run, so the outer run's write is the one that remains.
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(8) = CheckNumericValue(Me.txtPerquisite9.Text)
            Me.AutomotiveSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Month 10 handler: suffix 10 maps to index 9.
    ''' </summary>
    Private Sub txtOfficialExpenditure10_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPerquisite10.TextChanged, txtAmoRec10.TextChanged, txtOfficialExpenditure10.TextChanged, txtExpenditureEmployer10.TextChanged
        If Me.IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' All four array writes for month 10 come before AutomotiveSumFunc, which does not
            ' depend on them.
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(9) = CheckNumericValue(Me.txtExpenditureEmployer10.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(9) = CheckNumericValue(Me.txtOfficialExpenditure10.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9) = CheckNumericValue(Me.txtAmoRec10.Text)
            Me.txtPerquisite10.Text = Me.CalculatePerquisiteValue(CheckNumericValue(Me.txtExpenditureEmployer10.Text) - CheckNumericValue(Me.txtOfficialExpenditure10.Text) - CheckNumericValue(Me.txtAmoRec10.Text))
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(9) = CheckNumericValue(Me.txtPerquisite10.Text)
            ' Month 10 is one of twelve months summed, so one keystroke here triggers forty-eight
            ' CheckNumericValue calls inside AutomotiveSumFunc.
            Me.AutomotiveSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Month 11 handler: suffix 11 maps to index 10.
    ''' </summary>
    Private Sub txtOfficialExpenditure11_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPerquisite11.TextChanged, txtAmoRec11.TextChanged, txtOfficialExpenditure11.TextChanged, txtExpenditureEmployer11.TextChanged
        If Me.IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(10) = CheckNumericValue(Me.txtExpenditureEmployer11.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(10) = CheckNumericValue(Me.txtOfficialExpenditure11.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10) = CheckNumericValue(Me.txtAmoRec11.Text)
            ' Example: 4000 - 1000 - 0 passes 3000 for month 11.
            Me.txtPerquisite11.Text = Me.CalculatePerquisiteValue(CheckNumericValue(Me.txtExpenditureEmployer11.Text) - CheckNumericValue(Me.txtOfficialExpenditure11.Text) - CheckNumericValue(Me.txtAmoRec11.Text))
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(10) = CheckNumericValue(Me.txtPerquisite11.Text)
            Me.AutomotiveSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Month 12 handler: suffix 12 writes index 11, so each of the four arrays must reach index 11
    ''' or the first write here fails.
    ''' </summary>
    Private Sub txtOfficialExpenditure12_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPerquisite12.TextChanged, txtAmoRec12.TextChanged, txtOfficialExpenditure12.TextChanged, txtExpenditureEmployer12.TextChanged
        If Me.IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureIncurredByEmployer(11) = CheckNumericValue(Me.txtExpenditureEmployer12.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyExpenditureForOfficialPurpose(11) = CheckNumericValue(Me.txtOfficialExpenditure12.Text)
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11) = CheckNumericValue(Me.txtAmoRec12.Text)
            Me.txtPerquisite12.Text = Me.CalculatePerquisiteValue(CheckNumericValue(Me.txtExpenditureEmployer12.Text) - CheckNumericValue(Me.txtOfficialExpenditure12.Text) - CheckNumericValue(Me.txtAmoRec12.Text))
            Me.AutomotiveConveyancePerquisiteDetails.MonthlyPerquisiteValue(11) = CheckNumericValue(Me.txtPerquisite12.Text)
            ' Like the other handlers, this rebuilds every total, including months 1 and 2 as
            ' their boxes show them.
            Me.AutomotiveSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Public, so other code can refresh the totals, for instance after the boxes were filled while
    ''' IsFormLoaded was False and the month handlers skipped this call.
    ''' </summary>
    Public Sub AutomotiveSumFunc()
        ' Totals are summed from the twelve text boxes, not from the detail arrays. A month is
        ' counted only as its box shows it.
        Me.txtTotalEmployerExpenditure.Text = CheckNumericValue(Me.txtExpenditureEmployer1.Text) + CheckNumericValue(Me.txtExpenditureEmployer2.Text) + CheckNumericValue(Me.txtExpenditureEmployer3.Text) + CheckNumericValue(Me.txtExpenditureEmployer4.Text) + CheckNumericValue(Me.txtExpenditureEmployer5.Text) + CheckNumericValue(Me.txtExpenditureEmployer6.Text) + CheckNumericValue(Me.txtExpenditureEmployer7.Text) + CheckNumericValue(Me.txtExpenditureEmployer8.Text) + CheckNumericValue(Me.txtExpenditureEmployer9.Text) + CheckNumericValue(Me.txtExpenditureEmployer10.Text) + CheckNumericValue(Me.txtExpenditureEmployer11.Text) + CheckNumericValue(Me.txtExpenditureEmployer12.Text)
        ' Official-purpose spending is totalled into txtTotalExpenditure, the box without
        ' "Official" in its name.
        Me.txtTotalExpenditure.Text = CheckNumericValue(Me.txtOfficialExpenditure1.Text) + CheckNumericValue(Me.txtOfficialExpenditure2.Text) + CheckNumericValue(Me.txtOfficialExpenditure3.Text) + CheckNumericValue(Me.txtOfficialExpenditure4.Text) + CheckNumericValue(Me.txtOfficialExpenditure5.Text) + CheckNumericValue(Me.txtOfficialExpenditure6.Text) + CheckNumericValue(Me.txtOfficialExpenditure7.Text) + CheckNumericValue(Me.txtOfficialExpenditure8.Text) + CheckNumericValue(Me.txtOfficialExpenditure9.Text) + CheckNumericValue(Me.txtOfficialExpenditure10.Text) + CheckNumericValue(Me.txtOfficialExpenditure11.Text) + CheckNumericValue(Me.txtOfficialExpenditure12.Text)
        ' Example: 100 recovered in each of the twelve months gives 1200 in txttotalAmoRec.
        Me.txttotalAmoRec.Text = CheckNumericValue(Me.txtAmoRec1.Text) + CheckNumericValue(Me.txtAmoRec2.Text) + CheckNumericValue(Me.txtAmoRec3.Text) + CheckNumericValue(Me.txtAmoRec4.Text) + CheckNumericValue(Me.txtAmoRec5.Text) + CheckNumericValue(Me.txtAmoRec6.Text) + CheckNumericValue(Me.txtAmoRec7.Text) + CheckNumericValue(Me.txtAmoRec8.Text) + CheckNumericValue(Me.txtAmoRec9.Text) + CheckNumericValue(Me.txtAmoRec10.Text) + CheckNumericValue(Me.txtAmoRec11.Text) + CheckNumericValue(Me.txtAmoRec12.Text)
        ' txttotalPerquisite is the figure SaveData writes as TaxablePerquisites.
        Me.txttotalPerquisite.Text = CheckNumericValue(Me.txtPerquisite1.Text) + CheckNumericValue(Me.txtPerquisite2.Text) + CheckNumericValue(Me.txtPerquisite3.Text) + CheckNumericValue(Me.txtPerquisite4.Text) + CheckNumericValue(Me.txtPerquisite5.Text) + CheckNumericValue(Me.txtPerquisite6.Text) + CheckNumericValue(Me.txtPerquisite7.Text) + CheckNumericValue(Me.txtPerquisite8.Text) + CheckNumericValue(Me.txtPerquisite9.Text) + CheckNumericValue(Me.txtPerquisite10.Text) + CheckNumericValue(Me.txtPerquisite11.Text) + CheckNumericValue(Me.txtPerquisite12.Text)
    End Sub
    ''' <summary>
    ''' Returns True only when the salary record exists, no prompt is declined and no exception is
    ''' raised. The exit button uses that result to decide whether to close.
    ''' </summary>
    Public Function SaveData() As Boolean
        ' Starts False so every early exit returns failure without having to set it.
        Dim isSaveSuccessful As Boolean = False
        ' Without a salary record this returns False with no message, so the form stays open.
        If Not (DataAccessLayer.ClsDLDataManager.CheckSalaryPresent(Me.SalaryObject.Salaryid)) Then
            ' Exits before the Try, so no message of any kind is shown.
            Exit Function
        End If
        ' The monthly and yearly branches and the success message all share this one handler.
        Try
            ' In the monthly branch the only writes are the delete and the summary reset. No
            ' detail rows are saved here.
            If Me.IsFormLoaded And Me.RadioMonthly.Checked Then
                ' Only rows with PeriodTypeId > 0 trigger the prompt. With none, nothing is
                ' deleted or asked.
                If DataAccessLayer.ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteAutomativeConveyance WHERE PerquisiteAutomativeConveyanceSummaryId='" & Replace(CStr(Me.ParentRefID), "'", "''") & "' AND PeriodTypeId > 0").Rows.Count > 0 Then
                    ' Answering No returns False without saving anything.
                    If ShowMessage("In case you have data in monthly view, it will be deleted. Do you want to continue?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                        ' Deletes every row of the summary, not only those with PeriodTypeId > 0.
                        ' Single quotes are doubled so the id stays inside its string literal.
                        DataAccessLayer.ClsDLDataManager.executequery("DELETE FROM PerquisiteAutomativeConveyance WHERE PerquisiteAutomativeConveyanceSummaryId='" & Replace(CStr(Me.ParentRefID), "'", "''") & "'", True)
                        ' Keyed on the salary id, while the delete above is keyed on ParentRefID.
                        ' Both must refer to the same summary for the reset to match the deleted
                        ' rows.
                        DataAccessLayer.ClsDLDataManager.executequery("UPDATE PerquisiteAutomativeConveyanceSummary SET ExpenseByEmployer=0,  AmountReceivedFromEmployee=0, IsPerquisiteComputed=0, TaxablePerquisites=0 WHERE ParentRefId='" & Replace(CStr(Me.SalaryObject.Salaryid), "'", "''") & "'", True)
                    Else
                        ' Declining leaves the stored rows and the summary untouched, and skips
                        ' the yearly branch and the success message.
                        Exit Function
                    End If
                End If
            End If
            ' A separate If rather than ElseIf, so the yearly save runs whenever its option is
            ' checked, whatever the monthly branch did.
            If Me.IsFormLoaded And Me.RadioAnnually.Checked Then
                ' "WHERE 1=2" matches no rows, so the query gives only the column layout for
                ' saving the detail table.
                DataAccessLayer.ClsDLDataManager.SaveDT(Me.AutomotiveConveyancePerquisiteDetails.DSAutomotiveConveyancePerquisite.Tables("PerquisiteAutomativeConveyance"), "SELECT * FROM PerquisiteAutomativeConveyance WHERE 1=2", "")
                ' Marks the summary as computed and yearly, with the total taken from the box
                ' rather than from the arrays.
                DataAccessLayer.ClsDLDataManager.executequery("UPDATE PerquisiteAutomativeConveyanceSummary SET TaxablePerquisites=" & CheckNumericValue(Me.txttotalPerquisite.Text) & ", IsPerquisiteComputed=1, IsYearly=1 WHERE ParentRefId='" & Replace(CStr(Me.SalaryObject.Salaryid), "'", "''") & "'", True)

                ' Rebuilds the detail object from the stored rows, so later edits start from what
                ' was just saved.
                AutomotiveConveyancePerquisiteDetails = New DataAccessLayer.ClsClientAutomotiveConveyancePerquisiteDetails2021(Me.ParentRefID, My.Settings.gCurrentUserID, True)
            End If
            ' Also reached when neither branch runs (form not loaded, or neither option checked).
            ' The success message then appears with nothing written.
            isSaveSuccessful = True
            ' Shown only once every branch that ran has finished without an exception.
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ' Any failure from either branch is shown as its message and the function returns
            ' False. Writes already done before the failure are not undone here.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
        ' True only when the Try block ran to the end; the early exits and the Catch leave it
        ' False.
        Return isSaveSuccessful
    End Function

    ''' <summary>
    ''' Ignores the result, so the form stays open either way. Feedback comes only from SaveData's
    ''' own messages, and none appears when the salary record is missing.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveData()
    End Sub

    ''' <summary>
    ''' Same save as btnSave. The only difference is that this one closes the form after a
    ''' successful save.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        ' Closes only on True. A declined prompt, a missing salary record or an error keeps the
        ' form open.
        If SaveData() Then Me.Close()
    End Sub


End Class
