' Recalculates the movable-asset perquisite for rows 15 to 21 of the form whenever one of a row's
' text boxes changes. Each handler serves one row: it cleans the edited text and copies the row's
' inputs into slot row-minus-one of the shared MovableAssetPerquisiteDetails arrays. It then asks
' DataAccessLayer for the taxable and depreciated values, writes both into the row's output boxes,
' stores them back in the arrays and calls MovablePerquisiteSumFunc. The seven handlers differ
' only in control suffix and array index, so a change to one row's logic has to be repeated in all
' seven.
Imports System.Text.RegularExpressions

Partial Public Class frmMovableAssetSoldByEmployerPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Handles all six text boxes of row 15, including txtTP15 and txtRentPaid15, which this
    ''' handler fills itself. When it writes a different value into them, TextChanged fires again
    ''' and the handler re-runs on the same inputs, so one edit can run the calculation twice.
    ''' </summary>
    Private Sub txtSalary15_TextChanged(sender As Object, e As EventArgs) Handles NOP15.TextChanged, txtNoOfYears15.TextChanged, txtAmoRec15.TextChanged, txtTP15.TextChanged, txtRentPaid15.TextChanged, txtAssetCostEmployer15.TextChanged
        ' The IsFormLoaded guard stops text that is set while the form is being filled from
        ' running the calculation or overwriting the shared arrays.
        If IsFormLoaded = True Then
            ' sender is typed Object, so Name and Text are resolved late at run time. The
            ' perquisite name box (NOP) holds free text, so it is exempt from the numeric cleaning
            ' applied to the other boxes.
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' Lowercase letters and every non-word character but the point are stripped, so "12,500" becomes
                ' "12500", while digits, uppercase letters, underscores and points stay. When the cleaned
                ' text differs, the assignment raises TextChanged and this handler re-enters with
                ' the cleaned value.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Row 15 writes to index 14 of every Monthly array, and each later handler uses its
            ' row number minus one, ending at index 20 for row 21.
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(14) = CheckNumericValue(txtNoOfYears15.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(14) = CheckNumericValue(txtAssetCostEmployer15.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(14) = NOP15.Text
            ' SelectedIndex is stored as the asset type id, so the id is the item's position in
            ' the drop-down and is -1 with no selection. Reordering the list's items changes the
            ' id a row saves.
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(14) = ddFacilityProvided15.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(14) = CheckNumericValue(txtAmoRec15.Text)


            ' A fresh Perquisites client is built on every qualifying text change; results takes
            ' whatever the call below returns.
            Dim client As New DataAccessLayer.ClsSalaryCalculation.Perquisites
            Dim results As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResultsMovableAssetSoldByEmployerPerquisite

            ' Arguments go in the order asset type, cost to employer, years used, amount
            ' recovered. They are read from the controls rather than the arrays just filled, but
            ' both pass through CheckNumericValue on the same text.
            results = client.CalculateMovableAssetSoldByEmployerPerquisite(CheckNumericValue(ddFacilityProvided15.SelectedIndex), CheckNumericValue(txtAssetCostEmployer15.Text), CheckNumericValue(txtNoOfYears15.Text), CheckNumericValue(txtAmoRec15.Text))

            ' The taxable value goes into txtTP15 and the depreciated value into txtRentPaid15.
            txtTP15.Text = results.Taxablevalueofperquisite
            txtRentPaid15.Text = results.Depreciatedvalueofasset

            ' The outputs are read back from the text boxes through CheckNumericValue, so the
            ' arrays hold the converted displayed text rather than the raw results fields.
            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(14) = CheckNumericValue(txtRentPaid15.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(14) = CheckNumericValue(txtTP15.Text)
            ' The computed flag for the row is set to False on every pass through this handler.
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = False

            ' Called last, after this row's inputs and outputs are in the arrays, so whatever it
            ' reads for index 14 is current.
            MovablePerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as row 15, for the controls ending in 16 and array index 15.
    ''' </summary>
    Private Sub txtSalary16_TextChanged(sender As Object, e As EventArgs) Handles NOP16.TextChanged, txtNoOfYears16.TextChanged, txtAmoRec16.TextChanged, txtTP16.TextChanged, txtRentPaid16.TextChanged, txtAssetCostEmployer16.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' Example: "-250" passes IsNumeric, but the regex matches the minus sign, so the
                ' box becomes "250"; a negative amount cannot stay in these boxes.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Index 15 is row 16's slot; a handler that used a wrong index would overwrite another
            ' row's data.
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(15) = CheckNumericValue(txtNoOfYears16.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(15) = CheckNumericValue(txtAssetCostEmployer16.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(15) = NOP16.Text
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(15) = ddFacilityProvided16.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(15) = CheckNumericValue(txtAmoRec16.Text)


            Dim client As New DataAccessLayer.ClsSalaryCalculation.Perquisites
            Dim results As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResultsMovableAssetSoldByEmployerPerquisite

            ' The drop-down index is passed through CheckNumericValue before the call, as the text
            ' values are.
            results = client.CalculateMovableAssetSoldByEmployerPerquisite(CheckNumericValue(ddFacilityProvided16.SelectedIndex), CheckNumericValue(txtAssetCostEmployer16.Text), CheckNumericValue(txtNoOfYears16.Text), CheckNumericValue(txtAmoRec16.Text))

            ' Writing these two boxes raises this same handler again when their text changes.
            txtTP16.Text = results.Taxablevalueofperquisite
            txtRentPaid16.Text = results.Depreciatedvalueofasset

            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(15) = CheckNumericValue(txtRentPaid16.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(15) = CheckNumericValue(txtTP16.Text)
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = False

            ' Runs after row 16's slot is fully updated.
            MovablePerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 17, using controls ending in 17 and array index 16.
    ''' </summary>
    Private Sub txtSalary17_TextChanged(sender As Object, e As EventArgs) Handles NOP17.TextChanged, txtNoOfYears17.TextChanged, txtAmoRec17.TextChanged, txtTP17.TextChanged, txtRentPaid17.TextChanged, txtAssetCostEmployer17.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' Example: "1.5k" fails IsNumeric, and the lowercase k is stripped, giving "1.5".
                ' Points are always kept, so "1.2.3" comes through the regex unchanged.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Index 16 is row 17's slot.
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(16) = CheckNumericValue(txtNoOfYears17.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(16) = CheckNumericValue(txtAssetCostEmployer17.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(16) = NOP17.Text
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(16) = ddFacilityProvided17.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(16) = CheckNumericValue(txtAmoRec17.Text)


            Dim client As New DataAccessLayer.ClsSalaryCalculation.Perquisites
            Dim results As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResultsMovableAssetSoldByEmployerPerquisite

            ' The same four inputs as the other rows, read from row 17's controls.
            results = client.CalculateMovableAssetSoldByEmployerPerquisite(CheckNumericValue(ddFacilityProvided17.SelectedIndex), CheckNumericValue(txtAssetCostEmployer17.Text), CheckNumericValue(txtNoOfYears17.Text), CheckNumericValue(txtAmoRec17.Text))

            txtTP17.Text = results.Taxablevalueofperquisite
            txtRentPaid17.Text = results.Depreciatedvalueofasset

            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(16) = CheckNumericValue(txtRentPaid17.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(16) = CheckNumericValue(txtTP17.Text)
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = False

            MovablePerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 18, using controls ending in 18 and array index 17.
    ''' </summary>
    Private Sub txtSalary18_TextChanged(sender As Object, e As EventArgs) Handles NOP18.TextChanged, txtNoOfYears18.TextChanged, txtAmoRec18.TextChanged, txtTP18.TextChanged, txtRentPaid18.TextChanged, txtAssetCostEmployer18.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' Example: "Rs 900" keeps the uppercase R and drops the lowercase s and the space,
                ' leaving "R900" for CheckNumericValue to convert.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Index 17 is row 18's slot.
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(17) = CheckNumericValue(txtNoOfYears18.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(17) = CheckNumericValue(txtAssetCostEmployer18.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(17) = NOP18.Text
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(17) = ddFacilityProvided18.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(17) = CheckNumericValue(txtAmoRec18.Text)


            Dim client As New DataAccessLayer.ClsSalaryCalculation.Perquisites
            Dim results As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResultsMovableAssetSoldByEmployerPerquisite

            ' The inputs stored just above and the arguments here come from the same controls, so
            ' they agree.
            results = client.CalculateMovableAssetSoldByEmployerPerquisite(CheckNumericValue(ddFacilityProvided18.SelectedIndex), CheckNumericValue(txtAssetCostEmployer18.Text), CheckNumericValue(txtNoOfYears18.Text), CheckNumericValue(txtAmoRec18.Text))

            txtTP18.Text = results.Taxablevalueofperquisite
            txtRentPaid18.Text = results.Depreciatedvalueofasset

            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(17) = CheckNumericValue(txtRentPaid18.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(17) = CheckNumericValue(txtTP18.Text)
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = False

            MovablePerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 19, using controls ending in 19 and array index 18. The Handles list is in a different
    ''' order, which does not change behaviour.
    ''' </summary>
    Private Sub txtSalary19_TextChanged(sender As Object, e As EventArgs) Handles txtTP19.TextChanged, txtAmoRec19.TextChanged, txtNoOfYears19.TextChanged, NOP19.TextChanged, txtRentPaid19.TextChanged, txtAssetCostEmployer19.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' Example: "1e5" passes IsNumeric, but the regex matches the lowercase e, so the
                ' text becomes "15", not a hundred thousand.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Index 18 is row 19's slot.
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(18) = CheckNumericValue(txtNoOfYears19.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(18) = CheckNumericValue(txtAssetCostEmployer19.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(18) = NOP19.Text
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(18) = ddFacilityProvided19.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(18) = CheckNumericValue(txtAmoRec19.Text)


            Dim client As New DataAccessLayer.ClsSalaryCalculation.Perquisites
            Dim results As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResultsMovableAssetSoldByEmployerPerquisite

            ' The results for row 19 depend only on these four values, not on the other rows.
            results = client.CalculateMovableAssetSoldByEmployerPerquisite(CheckNumericValue(ddFacilityProvided19.SelectedIndex), CheckNumericValue(txtAssetCostEmployer19.Text), CheckNumericValue(txtNoOfYears19.Text), CheckNumericValue(txtAmoRec19.Text))

            txtTP19.Text = results.Taxablevalueofperquisite
            txtRentPaid19.Text = results.Depreciatedvalueofasset

            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(18) = CheckNumericValue(txtRentPaid19.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(18) = CheckNumericValue(txtTP19.Text)
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = False

            MovablePerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 20, using controls ending in 20 and array index 19.
    ''' </summary>
    Private Sub txtSalary20_TextChanged(sender As Object, e As EventArgs) Handles txtTP20.TextChanged, txtAmoRec20.TextChanged, txtNoOfYears20.TextChanged, NOP20.TextChanged, txtRentPaid20.TextChanged, txtAssetCostEmployer20.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' Example: "12 000" matches the regex on the space, so it becomes "12000";
                ' IsNumeric alone is not the only trigger for cleaning.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Index 19 is row 20's slot.
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(19) = CheckNumericValue(txtNoOfYears20.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(19) = CheckNumericValue(txtAssetCostEmployer20.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(19) = NOP20.Text
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(19) = ddFacilityProvided20.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(19) = CheckNumericValue(txtAmoRec20.Text)


            Dim client As New DataAccessLayer.ClsSalaryCalculation.Perquisites
            Dim results As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResultsMovableAssetSoldByEmployerPerquisite

            ' The returned values are shown in txtTP20 and txtRentPaid20 below and then stored at
            ' index 19.
            results = client.CalculateMovableAssetSoldByEmployerPerquisite(CheckNumericValue(ddFacilityProvided20.SelectedIndex), CheckNumericValue(txtAssetCostEmployer20.Text), CheckNumericValue(txtNoOfYears20.Text), CheckNumericValue(txtAmoRec20.Text))

            txtTP20.Text = results.Taxablevalueofperquisite
            txtRentPaid20.Text = results.Depreciatedvalueofasset

            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(19) = CheckNumericValue(txtRentPaid20.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(19) = CheckNumericValue(txtTP20.Text)
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = False

            MovablePerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 21, the last row handled here, using controls ending in 21 and array index 20.
    ''' </summary>
    Private Sub txtSalary21_TextChanged(sender As Object, e As EventArgs) Handles txtTP21.TextChanged, txtAmoRec21.TextChanged, txtNoOfYears21.TextChanged, NOP21.TextChanged, txtRentPaid21.TextChanged, txtAssetCostEmployer21.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' Cleaning assigns sender.Text only when the text fails IsNumeric or matches the
                ' regex, so an already clean number causes no extra TextChanged.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Index 20 is row 21's slot, the highest index written by these handlers.
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(20) = CheckNumericValue(txtNoOfYears21.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(20) = CheckNumericValue(txtAssetCostEmployer21.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(20) = NOP21.Text
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(20) = ddFacilityProvided21.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(20) = CheckNumericValue(txtAmoRec21.Text)


            Dim client As New DataAccessLayer.ClsSalaryCalculation.Perquisites
            Dim results As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResultsMovableAssetSoldByEmployerPerquisite

            ' The taxable and depreciated values for row 21 come back in results.
            results = client.CalculateMovableAssetSoldByEmployerPerquisite(CheckNumericValue(ddFacilityProvided21.SelectedIndex), CheckNumericValue(txtAssetCostEmployer21.Text), CheckNumericValue(txtNoOfYears21.Text), CheckNumericValue(txtAmoRec21.Text))

            txtTP21.Text = results.Taxablevalueofperquisite
            txtRentPaid21.Text = results.Depreciatedvalueofasset

            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(20) = CheckNumericValue(txtRentPaid21.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(20) = CheckNumericValue(txtTP21.Text)
            ' The flag at index 20 is set to False on each pass, like the other rows.
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = False

            ' Called after row 21's inputs and outputs are stored, as in every other row.
            MovablePerquisiteSumFunc()
        End If
    End Sub

End Class
