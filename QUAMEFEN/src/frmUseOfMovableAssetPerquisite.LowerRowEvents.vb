' Keeps one in-memory row of UseOfMovableAssetPerquisiteDetails in step with the form's grid rows
' 14 to 24, one handler per row. Each handler listens to that row's five text boxes: the NOP box
' takes free text, and the other four are numeric boxes that get cleaned. Once the form is loaded,
' a change to any of the five cleans the changed numeric box, then copies all six fields of the
' row into the arrays at the row number minus one. It then clears the row's computed flag and
' recalculates through EducationPerquisiteSumFunc. The handlers share no state beyond the form's
' controls, IsFormLoaded and the details arrays.
Imports System.Text.RegularExpressions
Partial Public Class frmUseOfMovableAssetPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs for any of row 14's five text boxes and always writes array index 13, because the index
    ''' is the row suffix minus one. The sender is typed Object, so sender.name and sender.Text are
    ''' resolved late, at run time, which needs the project to allow late binding.
    ''' </summary>
    Private Sub txtSalary14_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP14.TextChanged, txtSalary14.TextChanged, txtAmoRec14.TextChanged, txtTP14.TextChanged, txtRentPaid14.TextChanged
        ' Text set before IsFormLoaded becomes True is not cleaned and never reaches the arrays or
        ' the sum, so filling the boxes while the form loads does not trigger a recalculation for
        ' each box.
        If Me.IsFormLoaded = True Then
            ' NOP boxes hold a name, so they skip cleaning and their text is stored as typed. And,
            ' unlike AndAlso, evaluates both Contains calls, which is harmless here because each
            ' only reads the name.
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' The pattern drops lowercase letters and every run of non-word characters but the point, so a
                ' minus sign, comma or space goes too. For example, 1,250.75
                ' becomes 1250.75 and -40 becomes 40. Uppercase letters and underscores are left
                ' for CheckNumericValue. Writing Text here raises TextChanged again, so the
                ' handler runs a second time on the cleaned text, and the cleaning has to leave
                ' its own output unchanged for the rewriting to stop.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If


            ' All six fields are copied on every change, not just the one that was edited, so the
            ' row in the arrays always matches what the six controls show at that moment. Numeric
            ' boxes go through CheckNumericValue again here, so a box that is half typed is still
            ' stored in its converted form.
            UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(13) = CheckNumericValue(txtSalary14.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(13) = NOP14.Text
            ' Stores the dropdown's position rather than an item value. The dropdown is not among
            ' the handled controls, so changing only the selection updates this index after the
            ' next edit to one of the row's text boxes.
            UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(13) = ddFacilityProvided14.SelectedIndex
            UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(13) = CheckNumericValue(txtRentPaid14.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(13) = CheckNumericValue(txtAmoRec14.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(13) = CheckNumericValue(txtTP14.Text)
            ' Any edit, including a rename in the NOP box, marks the row as not computed, so code
            ' that checks this flag treats the row as changed since its last computation.
            UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = False
            ' Must come after the stores above, so the sum reads the row's new values rather than
            ' the ones from before this keystroke.
            Call EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as row 14, but for row 15 with array index 14.
    ''' </summary>
    Private Sub txtSalary15_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP15.TextChanged, txtSalary15.TextChanged, txtAmoRec15.TextChanged, txtTP15.TextChanged, txtRentPaid15.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' For example, typing 12a gives text that IsNumeric rejects, so OrElse skips the
                ' regex test. Replace strips the a and the box is set to CheckNumericValue("12").
                ' On the second run raised by that change, 12 passes both tests and is left alone.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' When the line above rewrites Text, the nested run stores the row and calls the sum
            ' before this outer run reaches this point. A cleaned keystroke is therefore normally
            ' stored and summed twice, with the same values both times.
            UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(14) = CheckNumericValue(txtSalary15.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(14) = NOP15.Text
            UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(14) = ddFacilityProvided15.SelectedIndex
            UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(14) = CheckNumericValue(txtRentPaid15.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(14) = CheckNumericValue(txtAmoRec15.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(14) = CheckNumericValue(txtTP15.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = False
            Call EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 16 maps to array index 15.
    ''' </summary>
    Private Sub txtSalary16_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP16.TextChanged, txtSalary16.TextChanged, txtAmoRec16.TextChanged, txtTP16.TextChanged, txtRentPaid16.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' The regex test is needed as well as IsNumeric, because IsNumeric accepts text
                ' such as -40. That text matches the non-word part of the pattern, so it is
                ' rewritten to 40 even though it was already numeric.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(15) = CheckNumericValue(txtSalary16.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(15) = NOP16.Text
            ' If nothing is selected, whatever SelectedIndex reports for that case is stored
            ' unchanged. There is no check here on its range.
            UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(15) = ddFacilityProvided16.SelectedIndex
            UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(15) = CheckNumericValue(txtRentPaid16.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(15) = CheckNumericValue(txtAmoRec16.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(15) = CheckNumericValue(txtTP16.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = False
            Call EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 17 maps to array index 16.
    ''' </summary>
    Private Sub txtSalary17_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP17.TextChanged, txtSalary17.TextChanged, txtAmoRec17.TextChanged, txtTP17.TextChanged, txtRentPaid17.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' Text such as 1E5 passes IsNumeric and has no lowercase letter or non-word
                ' character, so it is not rewritten. The box keeps 1E5, and the stored value is
                ' whatever CheckNumericValue makes of it.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(16) = CheckNumericValue(txtSalary17.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(16) = NOP17.Text
            UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(16) = ddFacilityProvided17.SelectedIndex
            UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(16) = CheckNumericValue(txtRentPaid17.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(16) = CheckNumericValue(txtAmoRec17.Text)
            ' The txtTP box is typed by the user and stored directly as the perquisite value. This
            ' handler does not derive it from the cost, rent and recovery fields.
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(16) = CheckNumericValue(txtTP17.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = False
            Call EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 18 maps to array index 17.
    ''' </summary>
    Private Sub txtSalary18_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP18.TextChanged, txtSalary18.TextChanged, txtAmoRec18.TextChanged, txtTP18.TextChanged, txtRentPaid18.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If


            UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(17) = CheckNumericValue(txtSalary18.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(17) = NOP18.Text
            UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(17) = ddFacilityProvided18.SelectedIndex
            UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(17) = CheckNumericValue(txtRentPaid18.Text)
            ' Amount recovered is stored as its own field, and nothing here offsets it against
            ' cost or rent. Any netting happens in code that reads the arrays.
            UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(17) = CheckNumericValue(txtAmoRec18.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(17) = CheckNumericValue(txtTP18.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = False
            Call EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 19 maps to array index 18. The order of controls in the Handles list does not matter,
    ''' because the body branches only on the sender's name.
    ''' </summary>
    Private Sub txtSalary19_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTP19.TextChanged, txtAmoRec19.TextChanged, txtSalary19.TextChanged, NOP19.TextChanged, txtRentPaid19.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' Cleaning touches only the box that raised the event. The other three numeric
                ' boxes in the row are converted when they are stored but not rewritten on screen.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(18) = CheckNumericValue(txtSalary19.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(18) = NOP19.Text
            UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(18) = ddFacilityProvided19.SelectedIndex
            UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(18) = CheckNumericValue(txtRentPaid19.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(18) = CheckNumericValue(txtAmoRec19.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(18) = CheckNumericValue(txtTP19.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = False
            Call EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 20 maps to array index 19.
    ''' </summary>
    Private Sub txtSalary20_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTP20.TextChanged, txtAmoRec20.TextChanged, txtSalary20.TextChanged, NOP20.TextChanged, txtRentPaid20.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(19) = CheckNumericValue(txtSalary20.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(19) = NOP20.Text
            ' The dropdown is read by its row-20 name, so each handler reads and writes only its
            ' own row and cannot overwrite another row's entry.
            UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(19) = ddFacilityProvided20.SelectedIndex
            UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(19) = CheckNumericValue(txtRentPaid20.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(19) = CheckNumericValue(txtAmoRec20.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(19) = CheckNumericValue(txtTP20.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = False
            Call EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 21 maps to array index 20.
    ''' </summary>
    Private Sub txtSalary21_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTP21.TextChanged, txtAmoRec21.TextChanged, txtSalary21.TextChanged, NOP21.TextChanged, txtRentPaid21.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(20) = CheckNumericValue(txtSalary21.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(20) = NOP21.Text
            UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(20) = ddFacilityProvided21.SelectedIndex
            UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(20) = CheckNumericValue(txtRentPaid21.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(20) = CheckNumericValue(txtAmoRec21.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(20) = CheckNumericValue(txtTP21.Text)
            ' The flag is reset before the sum runs, so the sum already sees this row as not
            ' computed.
            UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = False
            Call EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 22 maps to array index 21.
    ''' </summary>
    Private Sub txtSalary22_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary22.TextChanged, txtTP22.TextChanged, txtAmoRec22.TextChanged, NOP22.TextChanged, txtRentPaid22.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' An empty box is not numeric, so it is passed through Replace unchanged and then
                ' through CheckNumericValue. What the box shows afterwards depends on that
                ' function's result for empty text.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(21) = CheckNumericValue(txtSalary22.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(21) = NOP22.Text
            UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(21) = ddFacilityProvided22.SelectedIndex
            UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(21) = CheckNumericValue(txtRentPaid22.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(21) = CheckNumericValue(txtAmoRec22.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(21) = CheckNumericValue(txtTP22.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = False
            Call EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 23 maps to array index 22.
    ''' </summary>
    Private Sub txtSalary23_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary23.TextChanged, txtTP23.TextChanged, txtAmoRec23.TextChanged, NOP23.TextChanged, txtRentPaid23.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Adding a box to a row means adding it to that row's Handles list and storing it here
            ' at the same index. Otherwise its edits never reach the arrays.
            UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(22) = CheckNumericValue(txtSalary23.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(22) = NOP23.Text
            UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(22) = ddFacilityProvided23.SelectedIndex
            UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(22) = CheckNumericValue(txtRentPaid23.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(22) = CheckNumericValue(txtAmoRec23.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(22) = CheckNumericValue(txtTP23.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = False
            Call EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 24 maps to array index 23, the highest index written by these handlers. The arrays must
    ''' therefore hold at least 24 elements.
    ''' </summary>
    Private Sub txtSalary24_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTP24.TextChanged, txtAmoRec24.TextChanged, txtSalary24.TextChanged, NOP24.TextChanged, txtRentPaid24.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(23) = CheckNumericValue(txtSalary24.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(23) = NOP24.Text
            UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(23) = ddFacilityProvided24.SelectedIndex
            UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(23) = CheckNumericValue(txtRentPaid24.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(23) = CheckNumericValue(txtAmoRec24.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(23) = CheckNumericValue(txtTP24.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = False
            ' The last row ends like the others, with the recalculation after all six stores and
            ' the flag reset.
            Call EducationPerquisiteSumFunc()
        End If
    End Sub

End Class
