' Recomputes the movable-asset perquisite for one of seven entry rows whenever any of that row's
' text boxes changes. Each handler cleans the edited box and copies the row's inputs into the
' shared MovableAssetPerquisiteDetails arrays at the row's zero-based slot. It then asks
' ClsSalaryCalculation.Perquisites for the taxable value and the depreciated value, writes both
' into the row's output boxes and stores them back in the same slot. The seven handlers differ
' only in control suffix and slot, so a change to one must be repeated in all of them. Nothing
' runs until IsFormLoaded is True, and every edit ends by calling MovablePerquisiteSumFunc.
Imports DataAccessLayer

Partial Public Class frmMovableAssetSoldByEmployerPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'VARIABLE DECLARATION

    Private Sub txtSalary1_TextChanged(sender As Object, e As EventArgs) Handles NOP1.TextChanged, txtTP1.TextChanged, txtNoOfYears1.TextChanged, txtRentPaid1.TextChanged, txtAssetCostEmployer1.TextChanged, txtAmoRec1.TextChanged
        ' While IsFormLoaded is not True, any TextChanged here leaves the arrays, the output boxes
        ' and the total untouched.
        If IsFormLoaded = True Then
            ' Only numeric boxes are cleaned. The NOP box is stored as typed because it holds the
            ' perquisite name. sender is late bound, so its Name is looked up at run time.
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") Then
                ' The pattern drops lowercase letters and every non-word character but the point, including
                ' commas and the minus sign. For example, "1,50,000.75" becomes
                ' "150000.75" and "-500" becomes "500". When the text changes, assigning it raises
                ' TextChanged again and re-enters this handler, which then finds nothing left to
                ' strip.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Row 1 owns index 0 of every Monthly array, and rows 2 to 7 use 1 to 6. Each array
            ' therefore needs at least seven elements, or the row 7 handler throws
            ' IndexOutOfRangeException. Inputs are read from the boxes rather than from sender, so
            ' the whole row is refreshed whichever box changed.
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(0) = CheckNumericValue(Me.txtNoOfYears1.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(0) = CheckNumericValue(Me.txtAssetCostEmployer1.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(0) = Me.NOP1.Text
            ' Stores the dropdown's position rather than a value taken from its items; the
            ' calculator call below receives the same position.
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(0) = Me.ddFacilityProvided1.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(0) = CheckNumericValue(Me.txtAmoRec1.Text)

            ' A new calculator is created for each event, so this file keeps no calculation state
            ' between edits or rows.
            Dim objClsSalaryCalculation As New ClsSalaryCalculation.Perquisites()
            Dim objPerquisiteResultsMovableAssetSoldByEmployer As New ClsSalaryCalculation.Perquisites.PerquisiteResultsMovableAssetSoldByEmployerPerquisite()
            ' Arguments go in the order asset type, cost to the employer, years used and amount
            ' recovered, and all four come from this row alone.
            objPerquisiteResultsMovableAssetSoldByEmployer = objClsSalaryCalculation.CalculateMovableAssetSoldByEmployerPerquisite(CheckNumericValue(Me.ddFacilityProvided1.SelectedIndex), CheckNumericValue(Me.txtAssetCostEmployer1.Text), CheckNumericValue(Me.txtNoOfYears1.Text), CheckNumericValue(Me.txtAmoRec1.Text))

            ' When the text actually changes, this assignment raises TextChanged synchronously. A
            ' nested run of this handler then finishes, including its own call to
            ' MovablePerquisiteSumFunc, before the next line runs. The total can therefore be
            ' recomputed more than once for a single keystroke.
            Me.txtTP1.Text = objPerquisiteResultsMovableAssetSoldByEmployer.Taxablevalueofperquisite
            Me.txtRentPaid1.Text = objPerquisiteResultsMovableAssetSoldByEmployer.Depreciatedvalueofasset

            ' Results are parsed back from the boxes instead of taken from the result object. The
            ' slot then holds what the user sees, after any cleaning done by the re-entrant run.
            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(0) = CheckNumericValue(Me.txtRentPaid1.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(0) = CheckNumericValue(Me.txtTP1.Text)
            ' Every edit clears this row's flag, including the edits the handler makes to its own
            ' output boxes.
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = False
            ' Called last, once the slot and both output boxes hold the new figures.
            MovablePerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Serves row 2 and slot 1. Every array index in this body must stay 1, or row 2's figures
    ''' would overwrite another row's slot.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(sender As Object, e As EventArgs) Handles NOP2.TextChanged, txtTP2.TextChanged, txtNoOfYears2.TextChanged, txtRentPaid2.TextChanged, txtAssetCostEmployer2.TextChanged, txtAmoRec2.TextChanged
        If IsFormLoaded = True Then
            ' Editing only the NOP2 name skips cleaning but still reruns the calculation and the
            ' total below.
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(1) = CheckNumericValue(Me.txtNoOfYears2.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(1) = CheckNumericValue(Me.txtAssetCostEmployer2.Text)
            ' The name is copied without CheckNumericValue, so an empty NOP2 box stores an empty
            ' string.
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(1) = Me.NOP2.Text
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(1) = Me.ddFacilityProvided2.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(1) = CheckNumericValue(Me.txtAmoRec2.Text)

            Dim objClsSalaryCalculation As New ClsSalaryCalculation.Perquisites()
            Dim objPerquisiteResultsMovableAssetSoldByEmployer As New ClsSalaryCalculation.Perquisites.PerquisiteResultsMovableAssetSoldByEmployerPerquisite()
            ' Example: typing into txtNoOfYears2 recomputes from all four row 2 inputs and
            ' rewrites txtTP2 and txtRentPaid2. Rows 1 and 3 to 7 keep their slots.
            objPerquisiteResultsMovableAssetSoldByEmployer = objClsSalaryCalculation.CalculateMovableAssetSoldByEmployerPerquisite(CheckNumericValue(Me.ddFacilityProvided2.SelectedIndex), CheckNumericValue(Me.txtAssetCostEmployer2.Text), CheckNumericValue(Me.txtNoOfYears2.Text), CheckNumericValue(Me.txtAmoRec2.Text))

            Me.txtTP2.Text = objPerquisiteResultsMovableAssetSoldByEmployer.Taxablevalueofperquisite
            Me.txtRentPaid2.Text = objPerquisiteResultsMovableAssetSoldByEmployer.Depreciatedvalueofasset

            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(1) = CheckNumericValue(Me.txtRentPaid2.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(1) = CheckNumericValue(Me.txtTP2.Text)
            ' Clears only slot 1; flags for the other rows keep whatever value they already had.
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = False
            MovablePerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Serves row 3 and slot 2, with the same steps and re-entry through txtTP3 and txtRentPaid3 as
    ''' row 1.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(sender As Object, e As EventArgs) Handles NOP3.TextChanged, txtTP3.TextChanged, txtNoOfYears3.TextChanged, txtRentPaid3.TextChanged, txtAssetCostEmployer3.TextChanged, txtAmoRec3.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Writing to slot 2 leaves the other six slots of each array as they were, so the
            ' total sees the latest figures for every row.
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(2) = CheckNumericValue(Me.txtNoOfYears3.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(2) = CheckNumericValue(Me.txtAssetCostEmployer3.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(2) = Me.NOP3.Text
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(2) = Me.ddFacilityProvided3.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(2) = CheckNumericValue(Me.txtAmoRec3.Text)

            Dim objClsSalaryCalculation As New ClsSalaryCalculation.Perquisites()
            Dim objPerquisiteResultsMovableAssetSoldByEmployer As New ClsSalaryCalculation.Perquisites.PerquisiteResultsMovableAssetSoldByEmployerPerquisite()
            objPerquisiteResultsMovableAssetSoldByEmployer = objClsSalaryCalculation.CalculateMovableAssetSoldByEmployerPerquisite(CheckNumericValue(Me.ddFacilityProvided3.SelectedIndex), CheckNumericValue(Me.txtAssetCostEmployer3.Text), CheckNumericValue(Me.txtNoOfYears3.Text), CheckNumericValue(Me.txtAmoRec3.Text))

            ' Assigning txtTP3 can re-enter this handler before txtRentPaid3 is updated. The
            ' nested run reads the old depreciated value from the box, but the outer run then
            ' overwrites it.
            Me.txtTP3.Text = objPerquisiteResultsMovableAssetSoldByEmployer.Taxablevalueofperquisite
            Me.txtRentPaid3.Text = objPerquisiteResultsMovableAssetSoldByEmployer.Depreciatedvalueofasset

            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(2) = CheckNumericValue(Me.txtRentPaid3.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(2) = CheckNumericValue(Me.txtTP3.Text)
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = False
            MovablePerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Serves row 4 and slot 3. Its control suffix is one higher than its array index, as in every
    ''' handler here.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(sender As Object, e As EventArgs) Handles NOP4.TextChanged, txtTP4.TextChanged, txtNoOfYears4.TextChanged, txtRentPaid4.TextChanged, txtAssetCostEmployer4.TextChanged, txtAmoRec4.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(3) = CheckNumericValue(Me.txtNoOfYears4.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(3) = CheckNumericValue(Me.txtAssetCostEmployer4.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(3) = Me.NOP4.Text
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(3) = Me.ddFacilityProvided4.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(3) = CheckNumericValue(Me.txtAmoRec4.Text)

            Dim objClsSalaryCalculation As New ClsSalaryCalculation.Perquisites()
            Dim objPerquisiteResultsMovableAssetSoldByEmployer As New ClsSalaryCalculation.Perquisites.PerquisiteResultsMovableAssetSoldByEmployerPerquisite()
            ' The dropdown's SelectedIndex is already a number; it is still passed through
            ' CheckNumericValue like the text inputs.
            objPerquisiteResultsMovableAssetSoldByEmployer = objClsSalaryCalculation.CalculateMovableAssetSoldByEmployerPerquisite(CheckNumericValue(Me.ddFacilityProvided4.SelectedIndex), CheckNumericValue(Me.txtAssetCostEmployer4.Text), CheckNumericValue(Me.txtNoOfYears4.Text), CheckNumericValue(Me.txtAmoRec4.Text))

            Me.txtTP4.Text = objPerquisiteResultsMovableAssetSoldByEmployer.Taxablevalueofperquisite
            Me.txtRentPaid4.Text = objPerquisiteResultsMovableAssetSoldByEmployer.Depreciatedvalueofasset

            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(3) = CheckNumericValue(Me.txtRentPaid4.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(3) = CheckNumericValue(Me.txtTP4.Text)
            ' Slot 3's flag is cleared even when the edit only changed the name or an output box.
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = False
            MovablePerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Serves row 5 and slot 4, following the same steps as row 1.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(sender As Object, e As EventArgs) Handles NOP5.TextChanged, txtTP5.TextChanged, txtNoOfYears5.TextChanged, txtRentPaid5.TextChanged, txtAssetCostEmployer5.TextChanged, txtAmoRec5.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(4) = CheckNumericValue(Me.txtNoOfYears5.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(4) = CheckNumericValue(Me.txtAssetCostEmployer5.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(4) = Me.NOP5.Text
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(4) = Me.ddFacilityProvided5.SelectedIndex
            ' The amount recovered is stored before the calculation, so the slot holds the cleaned
            ' input even if the calculator call throws.
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(4) = CheckNumericValue(Me.txtAmoRec5.Text)

            Dim objClsSalaryCalculation As New ClsSalaryCalculation.Perquisites()
            Dim objPerquisiteResultsMovableAssetSoldByEmployer As New ClsSalaryCalculation.Perquisites.PerquisiteResultsMovableAssetSoldByEmployerPerquisite()
            objPerquisiteResultsMovableAssetSoldByEmployer = objClsSalaryCalculation.CalculateMovableAssetSoldByEmployerPerquisite(CheckNumericValue(Me.ddFacilityProvided5.SelectedIndex), CheckNumericValue(Me.txtAssetCostEmployer5.Text), CheckNumericValue(Me.txtNoOfYears5.Text), CheckNumericValue(Me.txtAmoRec5.Text))

            ' The results are assigned to the Text property without formatting. Their text form
            ' depends on the result type, and on re-entry it passes through the same cleaning as
            ' typed input.
            Me.txtTP5.Text = objPerquisiteResultsMovableAssetSoldByEmployer.Taxablevalueofperquisite
            Me.txtRentPaid5.Text = objPerquisiteResultsMovableAssetSoldByEmployer.Depreciatedvalueofasset

            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(4) = CheckNumericValue(Me.txtRentPaid5.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(4) = CheckNumericValue(Me.txtTP5.Text)
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = False
            MovablePerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Serves row 6 and slot 5, following the same steps as row 1.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(sender As Object, e As EventArgs) Handles NOP6.TextChanged, txtTP6.TextChanged, txtNoOfYears6.TextChanged, txtRentPaid6.TextChanged, txtAssetCostEmployer6.TextChanged, txtAmoRec6.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(5) = CheckNumericValue(Me.txtNoOfYears6.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(5) = CheckNumericValue(Me.txtAssetCostEmployer6.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(5) = Me.NOP6.Text
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(5) = Me.ddFacilityProvided6.SelectedIndex
            ' All five inputs for slot 5 are written before the calculator runs, so the arrays
            ' match the boxes even while the outputs are still old.
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(5) = CheckNumericValue(Me.txtAmoRec6.Text)

            Dim objClsSalaryCalculation As New ClsSalaryCalculation.Perquisites()
            Dim objPerquisiteResultsMovableAssetSoldByEmployer As New ClsSalaryCalculation.Perquisites.PerquisiteResultsMovableAssetSoldByEmployerPerquisite()
            objPerquisiteResultsMovableAssetSoldByEmployer = objClsSalaryCalculation.CalculateMovableAssetSoldByEmployerPerquisite(CheckNumericValue(Me.ddFacilityProvided6.SelectedIndex), CheckNumericValue(Me.txtAssetCostEmployer6.Text), CheckNumericValue(Me.txtNoOfYears6.Text), CheckNumericValue(Me.txtAmoRec6.Text))

            Me.txtTP6.Text = objPerquisiteResultsMovableAssetSoldByEmployer.Taxablevalueofperquisite
            Me.txtRentPaid6.Text = objPerquisiteResultsMovableAssetSoldByEmployer.Depreciatedvalueofasset

            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(5) = CheckNumericValue(Me.txtRentPaid6.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(5) = CheckNumericValue(Me.txtTP6.Text)
            ' Slot 5's flag is reset on every pass, including the nested passes raised by the two
            ' output assignments.
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = False
            MovablePerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Serves row 7 and slot 6, the highest slot these handlers write, so each Monthly array must
    ''' be at least seven long.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(sender As Object, e As EventArgs) Handles NOP7.TextChanged, txtTP7.TextChanged, txtNoOfYears7.TextChanged, txtRentPaid7.TextChanged, txtAssetCostEmployer7.TextChanged, txtAmoRec7.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ddFacilityProvided") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(6) = CheckNumericValue(Me.txtNoOfYears7.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(6) = CheckNumericValue(Me.txtAssetCostEmployer7.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(6) = Me.NOP7.Text
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(6) = Me.ddFacilityProvided7.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(6) = CheckNumericValue(Me.txtAmoRec7.Text)

            Dim objClsSalaryCalculation As New ClsSalaryCalculation.Perquisites()
            Dim objPerquisiteResultsMovableAssetSoldByEmployer As New ClsSalaryCalculation.Perquisites.PerquisiteResultsMovableAssetSoldByEmployerPerquisite()
            ' Row 7's inputs go to the calculator in the same order as every other row: type,
            ' cost, years, amount recovered.
            objPerquisiteResultsMovableAssetSoldByEmployer = objClsSalaryCalculation.CalculateMovableAssetSoldByEmployerPerquisite(CheckNumericValue(Me.ddFacilityProvided7.SelectedIndex), CheckNumericValue(Me.txtAssetCostEmployer7.Text), CheckNumericValue(Me.txtNoOfYears7.Text), CheckNumericValue(Me.txtAmoRec7.Text))

            Me.txtTP7.Text = objPerquisiteResultsMovableAssetSoldByEmployer.Taxablevalueofperquisite
            Me.txtRentPaid7.Text = objPerquisiteResultsMovableAssetSoldByEmployer.Depreciatedvalueofasset

            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(6) = CheckNumericValue(Me.txtRentPaid7.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(6) = CheckNumericValue(Me.txtTP7.Text)
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = False
            ' The last handler also ends with the total. If the two output writes above changed
            ' their text, the total has already been recomputed in the nested runs.
            MovablePerquisiteSumFunc()
        End If
    End Sub

End Class
