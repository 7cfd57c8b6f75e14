' Handles editing and saving for a twelve-row monthly grid of free-education perquisite entries.
' Each row has a facility dropdown, a cost box (txtSalaryN), a recovered-amount box (txtAmoRecN)
' and a computed perquisite box (txtTPN). Each row's TextChanged handler cleans the edited box,
' copies the row into slot N-1 of the arrays on FreeEducationInfoPerquisiteDetails, gets the row's
' value from ClsSalaryCalculation.Perquisites, and then calls FreeEducationInfoSumFunc to refresh
' the three column totals. SaveData writes the detail table, copies the totals into the parent
' PerquisiteEducation record, reloads the details object and closes the form.
Imports DataAccessLayer
Partial Public Class frmFreeEducationInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Row 4 writes index 3 of every array, so row N always maps to slot N-1. All three boxes of
    ''' the row share this handler, so editing any of them recomputes the whole row. While
    ''' IsFormLoaded is False, text changes leave the arrays and totals untouched.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(sender As Object, e As EventArgs) Handles txtTP4.TextChanged, txtAmoRec4.TextChanged, txtSalary4.TextChanged
        If Me.IsFormLoaded Then
            ' The dropdown handlers call row handlers with the dropdown itself as sender, and this
            ' check skips text cleaning for those calls.
            If Not sender.name.ToString.Contains("ddFacilityProvided") Then
                ' Removes lowercase letters and every run of non-word characters but '.', which includes
                ' ',', '-' and spaces. For example, "12a,500" becomes "12500". Uppercase
                ' letters are not matched by [a-z].
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' The dropdown's SelectedIndex is stored directly as the facility type id, so the
            ' order of the list entries must match the ids the calculation and the stored data
            ' expect.
            FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(3) = ddFacilityProvided4.SelectedIndex
            FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(3) = CheckNumericValue(txtSalary4.Text)
            FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3) = CheckNumericValue(txtAmoRec4.Text)

            Dim pqst As New ClsSalaryCalculation.Perquisites
            ' The row value is computed from the cost and recovered amounts after
            ' CheckNumericValue, not from the raw text. Because txtTP4 is in this handler's
            ' Handles list, assigning its text raises this handler again when the text changes,
            ' and that second pass reads the same inputs.
            txtTP4.Text = pqst.CalValueofEducationPerquisitesMonthly(ddFacilityProvided4.SelectedIndex, CheckNumericValue(txtSalary4.Text), CheckNumericValue(txtAmoRec4.Text))
            ' The stored value is read back from the box rather than taken from the call, so it is
            ' whatever CheckNumericValue makes of the displayed text.
            FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(3) = CheckNumericValue(txtTP4.Text)
            ' Totals are rebuilt from all twelve rows, not just this one.
            FreeEducationInfoSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' Row 5 writes slot 4 of each array. Apart from its controls and index, it matches the row 4
    ''' handler.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(sender As Object, e As EventArgs) Handles txtTP5.TextChanged, txtAmoRec5.TextChanged, txtsalary5.TextChanged
        If Me.IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddFacilityProvided") Then
                ' Because '-' is removed, a negative entry such as -50 becomes 50. A value that
                ' passes IsNumeric is still rewritten whenever the pattern matches. Assigning
                ' sender.Text raises TextChanged again, and the nested call then finds text that
                ' is already clean.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(4) = ddFacilityProvided5.SelectedIndex
            FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(4) = CheckNumericValue(txtsalary5.Text)
            FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4) = CheckNumericValue(txtAmoRec5.Text)

            Dim pqst As New ClsSalaryCalculation.Perquisites
            txtTP5.Text = pqst.CalValueofEducationPerquisitesMonthly(ddFacilityProvided5.SelectedIndex, CheckNumericValue(txtsalary5.Text), CheckNumericValue(txtAmoRec5.Text))
            FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(4) = CheckNumericValue(txtTP5.Text)
            FreeEducationInfoSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' Row 6, slot 5 of each array.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(sender As Object, e As EventArgs) Handles txtTP6.TextChanged, txtAmoRec6.TextChanged, txtSalary6.TextChanged
        If Me.IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddFacilityProvided") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(5) = ddFacilityProvided6.SelectedIndex
            FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(5) = CheckNumericValue(txtSalary6.Text)
            FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5) = CheckNumericValue(txtAmoRec6.Text)

            Dim pqst As New ClsSalaryCalculation.Perquisites
            txtTP6.Text = pqst.CalValueofEducationPerquisitesMonthly(ddFacilityProvided6.SelectedIndex, CheckNumericValue(txtSalary6.Text), CheckNumericValue(txtAmoRec6.Text))
            FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(5) = CheckNumericValue(txtTP6.Text)
            FreeEducationInfoSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' Row 7, slot 6 of each array.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(sender As Object, e As EventArgs) Handles txtTP7.TextChanged, txtAmoRec7.TextChanged, txtSalary7.TextChanged
        If Me.IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddFacilityProvided") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(6) = ddFacilityProvided7.SelectedIndex
            FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(6) = CheckNumericValue(txtSalary7.Text)
            FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6) = CheckNumericValue(txtAmoRec7.Text)

            Dim pqst As New ClsSalaryCalculation.Perquisites
            txtTP7.Text = pqst.CalValueofEducationPerquisitesMonthly(ddFacilityProvided7.SelectedIndex, CheckNumericValue(txtSalary7.Text), CheckNumericValue(txtAmoRec7.Text))
            FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(6) = CheckNumericValue(txtTP7.Text)

            FreeEducationInfoSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' Row 8, slot 7 of each array.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(sender As Object, e As EventArgs) Handles txtTP8.TextChanged, txtAmoRec8.TextChanged, txtSalary8.TextChanged
        If Me.IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddFacilityProvided") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(7) = ddFacilityProvided8.SelectedIndex
            FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(7) = CheckNumericValue(txtSalary8.Text)
            FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7) = CheckNumericValue(txtAmoRec8.Text)

            Dim pqst As New ClsSalaryCalculation.Perquisites
            txtTP8.Text = pqst.CalValueofEducationPerquisitesMonthly(ddFacilityProvided8.SelectedIndex, CheckNumericValue(txtSalary8.Text), CheckNumericValue(txtAmoRec8.Text))
            FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(7) = CheckNumericValue(txtTP8.Text)

            FreeEducationInfoSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' Row 9, slot 8 of each array.
    ''' </summary>
    Private Sub txtSalary9_TextChanged(sender As Object, e As EventArgs) Handles txtTP9.TextChanged, txtAmoRec9.TextChanged, txtSalary9.TextChanged
        If Me.IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddFacilityProvided") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(8) = ddFacilityProvided9.SelectedIndex
            FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(8) = CheckNumericValue(txtSalary9.Text)
            FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8) = CheckNumericValue(txtAmoRec9.Text)

            Dim pqst As New ClsSalaryCalculation.Perquisites
            txtTP9.Text = pqst.CalValueofEducationPerquisitesMonthly(ddFacilityProvided9.SelectedIndex, CheckNumericValue(txtSalary9.Text), CheckNumericValue(txtAmoRec9.Text))
            FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(8) = CheckNumericValue(txtTP9.Text)

            FreeEducationInfoSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' Row 10, slot 9 of each array.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(sender As Object, e As EventArgs) Handles txtTP10.TextChanged, txtAmoRec10.TextChanged, txtsalary10.TextChanged
        If Me.IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddFacilityProvided") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(9) = ddFacilityProvided10.SelectedIndex
            FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(9) = CheckNumericValue(txtsalary10.Text)
            FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9) = CheckNumericValue(txtAmoRec10.Text)

            Dim pqst As New ClsSalaryCalculation.Perquisites
            txtTP10.Text = pqst.CalValueofEducationPerquisitesMonthly(ddFacilityProvided10.SelectedIndex, CheckNumericValue(txtsalary10.Text), CheckNumericValue(txtAmoRec10.Text))
            FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(9) = CheckNumericValue(txtTP10.Text)

            FreeEducationInfoSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' Row 11, slot 10 of each array.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(sender As Object, e As EventArgs) Handles txtTP11.TextChanged, txtAmoRec11.TextChanged, txtSalary11.TextChanged
        If Me.IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddFacilityProvided") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(10) = ddFacilityProvided11.SelectedIndex
            FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(10) = CheckNumericValue(txtSalary11.Text)
            FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10) = CheckNumericValue(txtAmoRec11.Text)

            Dim pqst As New ClsSalaryCalculation.Perquisites
            txtTP11.Text = pqst.CalValueofEducationPerquisitesMonthly(ddFacilityProvided11.SelectedIndex, CheckNumericValue(txtSalary11.Text), CheckNumericValue(txtAmoRec11.Text))
            FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(10) = CheckNumericValue(txtTP11.Text)

            FreeEducationInfoSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' Row 12 writes slot 11, the highest index used here, so each detail array needs at least
    ''' twelve elements.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(sender As Object, e As EventArgs) Handles txtTP12.TextChanged, txtAmoRec12.TextChanged, txtSalary12.TextChanged
        If Me.IsFormLoaded Then
            If Not sender.name.ToString.Contains("ddFacilityProvided") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeEducationInfoPerquisiteDetails.MonthlyEducationFacilityTypeId(11) = ddFacilityProvided12.SelectedIndex
            FreeEducationInfoPerquisiteDetails.MonthlyCostOfEducationOrAmountOfExpenditure(11) = CheckNumericValue(txtSalary12.Text)
            FreeEducationInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11) = CheckNumericValue(txtAmoRec12.Text)

            Dim pqst As New ClsSalaryCalculation.Perquisites
            txtTP12.Text = pqst.CalValueofEducationPerquisitesMonthly(ddFacilityProvided12.SelectedIndex, CheckNumericValue(txtSalary12.Text), CheckNumericValue(txtAmoRec12.Text))
            FreeEducationInfoPerquisiteDetails.MonthlyPerquisiteValue(11) = CheckNumericValue(txtTP12.Text)

            FreeEducationInfoSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the totals from the text boxes, not from the detail arrays. The totals therefore
    ''' reflect what is displayed, including edits made while IsFormLoaded was False.
    ''' </summary>
    Public Sub FreeEducationInfoSumFunc()
        ' Each box goes through CheckNumericValue before it is added. For example, if rows 1 and 2
        ' hold 1000 and 500 and the other ten rows hold 0, the cost total shown is 1500.
        txtSalaryTotal.Text = CheckNumericValue(txtSalary1.Text) + CheckNumericValue(txtSalary2.Text) + CheckNumericValue(txtSalary3.Text) + CheckNumericValue(txtSalary4.Text) + _
           CheckNumericValue(txtsalary5.Text) + CheckNumericValue(txtSalary6.Text) + CheckNumericValue(txtSalary7.Text) + CheckNumericValue(txtSalary8.Text) + _
           CheckNumericValue(txtSalary9.Text) + CheckNumericValue(txtsalary10.Text) + CheckNumericValue(txtSalary11.Text) + CheckNumericValue(txtSalary12.Text)

        ' The recovered-amount total is built the same way from the twelve txtAmoRec boxes.
        txtAmoRecTotal.Text = CheckNumericValue(txtAmoRec1.Text) + CheckNumericValue(txtAmoRec2.Text) + CheckNumericValue(txtAmoRec3.Text) + CheckNumericValue(txtAmoRec4.Text) + _
           CheckNumericValue(txtAmoRec5.Text) + CheckNumericValue(txtAmoRec6.Text) + CheckNumericValue(txtAmoRec7.Text) + CheckNumericValue(txtAmoRec8.Text) + _
           CheckNumericValue(txtAmoRec9.Text) + CheckNumericValue(txtAmoRec10.Text) + CheckNumericValue(txtAmoRec11.Text) + CheckNumericValue(txtAmoRec12.Text)

        ' The taxable total adds the computed txtTP boxes. Each row handler refreshes its own
        ' txtTP box before calling this method, so the total includes the latest row value.
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) + CheckNumericValue(txtTP4.Text) + _
           CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) + CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + _
           CheckNumericValue(txtTP9.Text) + CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text)
    End Sub

    ''' <summary>
    ''' Returns True after the detail rows and parent totals have been written and the details
    ''' reloaded. It also returns True, without writing anything, when IsFormLoaded is False. It
    ''' returns False when the salary record is missing, when ErrProv flags an error, or when a step
    ''' inside the Try throws before SaveData is set.
    ''' </summary>
    Function SaveData() As Boolean
        SaveData = False
        ' This salary check runs outside the Try, so an exception from it goes to the caller
        ' instead of the message box.
        If DataAccessLayer.ClsDLDataManager.CheckSalaryPresent(Me.SalaryObject.Salaryid) = False Then
            Exit Function
        End If

        Try
            ' Errors flagged on ErrProv stop the save before any database write.
            If modCommon.ErrorFlag(Me.ErrProv) Then
                Exit Function
            End If
            If Me.IsFormLoaded Then
                ' The WHERE 1=2 query matches no rows, so SaveDT gets only the table's columns
                ' from it when it writes the in-memory PerquisiteEducationInfo table.
                DataAccessLayer.ClsDLDataManager.SaveDT(FreeEducationInfoPerquisiteDetails.DSFreeEducationInfoPerquisite.Tables("PerquisiteEducationInfo"), "SELECT * FROM PerquisiteEducationInfo WHERE 1=2", "")

                ' The parent record is looked up by ParentRefID, and the update below runs only if
                ' that record exists.
                Dim ds As DataTable = ClsDLDataManager.ReturnDT("SELECT * FROM PerquisiteEducation WHERE ID='" & Me.ParentRefID & "'")
                If ds.Rows.Count > 0 Then
                    ' Writes the three grid totals into the parent record, with
                    ' EducationFacilityTypeId fixed at 0 rather than any single row's type, and
                    ' sets IsPerquisiteComputed to 1. Single quotes in the perquisite name are
                    ' doubled so the name fits inside the SQL string literal; the other values are
                    ' inserted as they are. UpdatedDate comes from ToShortDateString, so no time
                    ' of day is stored.
                    ClsDLDataManager.executequery("UPDATE PerquisiteEducation SET " &
                                    "PerquisiteName='" & Replace(Me.NameOfPerquisitetxt.Text, "'", "''") & "', " &
                                    "CostOfEducationOrAmountOfExpenditure=" & CheckNumericValue(txtSalaryTotal.Text) & "," &
                                    "EducationFacilityTypeId=0, " &
                                    "AmountRecoveredFromEmployee=" & CheckNumericValue(txtAmoRecTotal.Text) & ", " &
                                    "PerquisiteValue=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", " &
                                    "UpdatedBy='" & My.Settings.gCurrentUserID & "', " &
                                    "UpdatedDate='" & ConvertDateForSQL(Date.Now.ToShortDateString) & "', " &
                                    "IsPerquisiteComputed=1 " &
                                    "WHERE ID='" & Me.ParentRefID & "'", True)
                Else

                End If

            End If
            ' Replaces the in-memory details, including the arrays the row handlers filled, with a
            ' new object built for ParentRefID. PerquisiteEducationInfoFill then runs against that
            ' new object.
            FreeEducationInfoPerquisiteDetails = New ClsClientFreeEducationInfoPerquisiteDetails2021(Me.ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
            PerquisiteEducationInfoFill()
            ' The result is set before the message and Close, so the function still returns True
            ' if either of them throws.
            SaveData = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Me.Close()
        Catch ex As Exception
            ' A failure here is only shown to the user. If the parent update fails, the detail
            ' table may already have been written by SaveDT.
            ShowMessage(ex.Message, MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The Boolean result is ignored. SaveData closes the form itself on success and leaves it
        ' open on failure.
        SaveData()
    End Sub

    ''' <summary>
    ''' Closes the form without calling SaveData, so nothing is written to the database here.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs)

        Me.Close()

    End Sub

    Private Sub resetButton_Click(sender As Object, e As EventArgs)


    End Sub

    ''' <summary>
    ''' Like the exit handler, this closes the form without writing to the database.
    ''' </summary>
    Private Sub cancelButton_Click(sender As Object, e As EventArgs)

        Me.Close()

    End Sub
    ''' <summary>
    ''' The first entry (index 0) disables both inputs and sets them to 0, so the row adds nothing
    ''' to the cost and recovered totals. Any other entry re-enables the inputs and keeps their
    ''' current values.
    ''' </summary>
    Private Sub ddFacilityProvided1_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided1.SelectedIndexChanged
        If ddFacilityProvided1.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary1, "Disabled")
            EnableDisableControl(txtAmoRec1, "Disabled")
            ' These assignments raise TextChanged on the two boxes before the explicit call below.
            txtSalary1.Text = "0"
            txtAmoRec1.Text = "0"
        Else
            EnableDisableControl(txtSalary1, "Enabled")
            EnableDisableControl(txtAmoRec1, "Enabled")
        End If
        ' The explicit call recomputes the row even when the box values did not change, for
        ' example when switching between two non-zero facility types. The dropdown is passed as
        ' sender, matching the check the row handlers use to skip text cleaning.
        txtSalary1_TextChanged(sender, e)
    End Sub
    Private Sub ddFacilityProvided2_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided2.SelectedIndexChanged
        If ddFacilityProvided2.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary2, "Disabled")
            EnableDisableControl(txtAmoRec2, "Disabled")
            txtSalary2.Text = "0"
            txtAmoRec2.Text = "0"
        Else
            EnableDisableControl(txtSalary2, "Enabled")
            EnableDisableControl(txtAmoRec2, "Enabled")
        End If
        ' As for row 1, the row 2 handler runs with the dropdown as sender.
        txtSalary2_TextChanged(sender, e)
    End Sub

End Class
