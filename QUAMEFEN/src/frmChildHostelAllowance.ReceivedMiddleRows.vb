' Handles edits to the allowance-received text boxes of rows 11 through 20 on the child hostel
' allowance form. Once the form has loaded, each handler cleans the typed text and stores the
' amount and the children dropdown position in slot N-1 of the shared
' ChildrenHostelAllowanceDetails2021 arrays. It then asks
' AllowancesCalculation.ChildrenHostelAllowance for the exempted and taxable split, using
' gCurrentFinyear and SalaryObject.regime115BAC. The split is shown in the row's EA and TA boxes
' and copied back into the same slot. Finally the handler clears the slot's computed flag and
' calls OtherSumFunc, always in that order: store inputs, compute, display, store outputs, sum.
Imports DataAccessLayer

Partial Public Class frmChildHostelAllowance
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Row 11 handler, which writes slot 10 of every monthly array, so the array index is always
    ''' the control's number suffix minus one.
    ''' </summary>
    Private Sub txtAllowanceReceived11_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived11.TextChanged
        ' Until IsFormLoaded is True nothing is stored or computed, so text placed in the box
        ' while the form fills its controls neither overwrites the arrays nor triggers
        ' OtherSumFunc.
        If IsFormLoaded = True Then
            ' sender is typed as Object, so Name and Text are resolved by late binding at run
            ' time; a control whose name contains "ddlNoOfChildren" skips the text cleanup and
            ' goes straight to storing and computing.
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString().Contains("ddlNoOfChildren") = False Then
                ' The pattern removes lowercase letters and every run of non-word characters but the point.
                ' Commas, minus signs and spaces all go, so "1,250.50" becomes "1250.50"
                ' before CheckNumericValue sees it. Uppercase letters, digits and underscores pass
                ' through. Writing the result back to sender.Text can raise this handler again
                ' whenever the text changes.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Reads the text box again rather than any earlier copy of the text, so whatever the
            ' cleanup wrote back is what lands in slot 10.
            ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(10) = CheckNumericValue(txtAllowanceReceived11.Text)
            ' Stores the dropdown's list position, not its displayed item text, as the children
            ' count for this month.
            ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(10) = ddlNoOfChildren11.SelectedIndex

            ' A new calculator is built on every text change; nothing from one call survives to
            ' the next except what is written into the arrays below.
            Dim obj As New ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' Takes the children count, the cleaned amount, True, the current financial year and
            ' SalaryObject.regime115BAC, and returns an HRAValues holding the exempted and taxable
            ' parts for this row.
            HRAValue = obj.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren11.SelectedIndex), CheckNumericValue(txtAllowanceReceived11.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)


            ' The results are shown first and read back from the boxes afterwards, so the arrays
            ' hold exactly the text displayed; swapping these steps would store the figures from
            ' the previous change.
            txtEA11.Text = CheckNumericValue(HRAValue.ExemptedAllowance)
            txtTA11.Text = CheckNumericValue(HRAValue.TaxableAllowance)

            ' Each output passes through CheckNumericValue twice, once into the box and once out
            ' of it, so the stored numbers match what EA11 and TA11 display.
            ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(10) = CheckNumericValue(txtEA11.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(10) = CheckNumericValue(txtTA11.Text)
            ' Every handled edit clears this slot's computed flag, even when the new amount equals
            ' the one already stored.
            ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(10) = False

            ' Runs last, after all five values for slot 10 are written, so anything it reads from
            ' the arrays for this row is already current.
            Call OtherSumFunc()

        End If
    End Sub

    ''' <summary>
    ''' Row 12 handler, using the same steps as row 11 but writing slot 11; typing into
    ''' txtAllowanceReceived12 leaves slot 10 untouched.
    ''' </summary>
    Private Sub txtAllowanceReceived12_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived12.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString().Contains("ddlNoOfChildren") = False Then
                ' An input such as "12a5" fails IsNumeric and loses its lowercase letter, so the
                ' box is rewritten from "125" through CheckNumericValue, which raises this handler
                ' again with the new text.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(11) = CheckNumericValue(txtAllowanceReceived12.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(11) = ddlNoOfChildren12.SelectedIndex

            Dim obj As New ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' Uses the box text rather than the value just stored in slot 11, so the calculation
            ' input and the stored amount go through the same conversion.
            HRAValue = obj.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren12.SelectedIndex), CheckNumericValue(txtAllowanceReceived12.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)


            txtEA12.Text = CheckNumericValue(HRAValue.ExemptedAllowance)
            txtTA12.Text = CheckNumericValue(HRAValue.TaxableAllowance)

            ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(11) = CheckNumericValue(txtEA12.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(11) = CheckNumericValue(txtTA12.Text)
            ' Slot 11's flag is reset here, after its exempted and taxable values have been
            ' replaced.
            ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(11) = False

            ' Totals are refreshed only after slot 11 is fully updated.
            Call OtherSumFunc()

        End If
    End Sub
    ''' <summary>
    ''' Row 13 handler, writing slot 12 of each monthly array.
    ''' </summary>
    Private Sub txtAllowanceReceived13_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived13.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString().Contains("ddlNoOfChildren") = False Then
                ' The point is kept by the pattern, so "1.2.3" fails IsNumeric yet passes through
                ' the replace unchanged and reaches CheckNumericValue with both points.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(12) = CheckNumericValue(txtAllowanceReceived13.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(12) = ddlNoOfChildren13.SelectedIndex

            Dim obj As New ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' The children count comes from ddlNoOfChildren13, so changing only the amount still
            ' recomputes with whatever that dropdown currently shows.
            HRAValue = obj.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren13.SelectedIndex), CheckNumericValue(txtAllowanceReceived13.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)


            txtEA13.Text = CheckNumericValue(HRAValue.ExemptedAllowance)
            txtTA13.Text = CheckNumericValue(HRAValue.TaxableAllowance)

            ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(12) = CheckNumericValue(txtEA13.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(12) = CheckNumericValue(txtTA13.Text)
            ' Slot 12's flag is cleared on every handled edit of row 13.
            ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(12) = False


            ' Runs after slot 12 is fully written.
            Call OtherSumFunc()

        End If
    End Sub
    ''' <summary>
    ''' Row 14 handler, writing slot 13.
    ''' </summary>
    Private Sub txtAllowanceReceived14_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived14.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString().Contains("ddlNoOfChildren") = False Then
                ' Text such as "1E3" passes IsNumeric and has no lowercase letter or stray symbol,
                ' so it is left in the box as typed and only converted later by CheckNumericValue.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(13) = CheckNumericValue(txtAllowanceReceived14.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(13) = ddlNoOfChildren14.SelectedIndex

            Dim obj As New ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' The same five arguments as the other rows, taken from row 14's own controls.
            HRAValue = obj.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren14.SelectedIndex), CheckNumericValue(txtAllowanceReceived14.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)


            txtEA14.Text = CheckNumericValue(HRAValue.ExemptedAllowance)
            txtTA14.Text = CheckNumericValue(HRAValue.TaxableAllowance)

            ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(13) = CheckNumericValue(txtEA14.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(13) = CheckNumericValue(txtTA14.Text)
            ' Clears slot 13's flag after its outputs are stored.
            ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(13) = False


            Call OtherSumFunc()

        End If
    End Sub
    ''' <summary>
    ''' Row 15 handler, writing slot 14; for example, an amount typed here ends up in
    ''' MonthlyAllowanceReceived(14).
    ''' </summary>
    Private Sub txtAllowanceReceived15_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived15.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString().Contains("ddlNoOfChildren") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(14) = CheckNumericValue(txtAllowanceReceived15.Text)
            ' As in the other rows, the dropdown position is stored before the calculation runs,
            ' so slot 14 holds the count even if the calculation throws.
            ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(14) = ddlNoOfChildren15.SelectedIndex

            Dim obj As New ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            HRAValue = obj.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren15.SelectedIndex), CheckNumericValue(txtAllowanceReceived15.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)


            txtEA15.Text = CheckNumericValue(HRAValue.ExemptedAllowance)
            txtTA15.Text = CheckNumericValue(HRAValue.TaxableAllowance)

            ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(14) = CheckNumericValue(txtEA15.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(14) = CheckNumericValue(txtTA15.Text)
            ' Slot 14's flag is cleared only once both outputs are in place.
            ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(14) = False


            Call OtherSumFunc()

        End If
    End Sub
    ''' <summary>
    ''' Row 16 handler, writing slot 15.
    ''' </summary>
    Private Sub txtAllowanceReceived16_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived16.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString().Contains("ddlNoOfChildren") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(15) = CheckNumericValue(txtAllowanceReceived16.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(15) = ddlNoOfChildren16.SelectedIndex

            Dim obj As New ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' A fresh result is computed for row 16 alone; the other nine rows keep their stored
            ' values.
            HRAValue = obj.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren16.SelectedIndex), CheckNumericValue(txtAllowanceReceived16.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)


            txtEA16.Text = CheckNumericValue(HRAValue.ExemptedAllowance)
            txtTA16.Text = CheckNumericValue(HRAValue.TaxableAllowance)

            ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(15) = CheckNumericValue(txtEA16.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(15) = CheckNumericValue(txtTA16.Text)
            ' Slot 15's flag is reset on each handled edit.
            ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(15) = False


            Call OtherSumFunc()

        End If
    End Sub
    ''' <summary>
    ''' Row 17 handler, writing slot 16.
    ''' </summary>
    Private Sub txtAllowanceReceived17_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived17.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString().Contains("ddlNoOfChildren") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(16) = CheckNumericValue(txtAllowanceReceived17.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(16) = ddlNoOfChildren17.SelectedIndex

            Dim obj As New ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            HRAValue = obj.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren17.SelectedIndex), CheckNumericValue(txtAllowanceReceived17.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)


            ' The boxes are filled before slot 16 reads them back, following the same order as
            ' every other row.
            txtEA17.Text = CheckNumericValue(HRAValue.ExemptedAllowance)
            txtTA17.Text = CheckNumericValue(HRAValue.TaxableAllowance)


            ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(16) = CheckNumericValue(txtEA17.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(16) = CheckNumericValue(txtTA17.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(16) = False

            ' Called only after slot 16's five values are written.
            Call OtherSumFunc()

        End If
    End Sub
    ''' <summary>
    ''' Row 18 handler, writing slot 17.
    ''' </summary>
    Private Sub txtAllowanceReceived18_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived18.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString().Contains("ddlNoOfChildren") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(17) = CheckNumericValue(txtAllowanceReceived18.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(17) = ddlNoOfChildren18.SelectedIndex

            Dim obj As New ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' Row 18's dropdown and amount feed the calculation; gCurrentFinyear and regime115BAC
            ' are shared by every row.
            HRAValue = obj.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren18.SelectedIndex), CheckNumericValue(txtAllowanceReceived18.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)


            txtEA18.Text = CheckNumericValue(HRAValue.ExemptedAllowance)
            txtTA18.Text = CheckNumericValue(HRAValue.TaxableAllowance)

            ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(17) = CheckNumericValue(txtEA18.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(17) = CheckNumericValue(txtTA18.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(17) = False

            ' Runs after slot 17 is complete.
            Call OtherSumFunc()

        End If
    End Sub
    ''' <summary>
    ''' Row 19 handler, writing slot 18.
    ''' </summary>
    Private Sub txtAllowanceReceived19_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived19.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString().Contains("ddlNoOfChildren") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(18) = CheckNumericValue(txtAllowanceReceived19.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(18) = ddlNoOfChildren19.SelectedIndex

            Dim obj As New ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            HRAValue = obj.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren19.SelectedIndex), CheckNumericValue(txtAllowanceReceived19.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)


            txtEA19.Text = CheckNumericValue(HRAValue.ExemptedAllowance)
            txtTA19.Text = CheckNumericValue(HRAValue.TaxableAllowance)

            ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(18) = CheckNumericValue(txtEA19.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(18) = CheckNumericValue(txtTA19.Text)
            ' Slot 18's flag is cleared after its outputs are stored.
            ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(18) = False

            Call OtherSumFunc()

        End If
    End Sub
    ''' <summary>
    ''' Row 20 handler, writing slot 19; across the ten handlers only slots 10 through 19 are
    ''' touched.
    ''' </summary>
    Private Sub txtAllowanceReceived20_TextChanged(sender As Object, e As EventArgs) Handles txtAllowanceReceived20.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddlNoOfChildren") = False And sender.name.ToString().Contains("ddlNoOfChildren") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ChildrenHostelAllowanceDetails2021.MonthlyAllowanceReceived(19) = CheckNumericValue(txtAllowanceReceived20.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyNumberOfChildren(19) = ddlNoOfChildren20.SelectedIndex

            Dim obj As New ClsSalaryCalculation.AllowancesCalculation
            Dim HRAValue As New ClsSalaryCalculation.AllowancesCalculation.HRAValues
            ' Row 20's count and amount go through the same conversion as the other rows before
            ' the call.
            HRAValue = obj.ChildrenHostelAllowance(CheckNumericValue(ddlNoOfChildren20.SelectedIndex), CheckNumericValue(txtAllowanceReceived20.Text), True, gCurrentFinyear, SalaryObject.regime115BAC)


            txtEA20.Text = CheckNumericValue(HRAValue.ExemptedAllowance)
            txtTA20.Text = CheckNumericValue(HRAValue.TaxableAllowance)

            ChildrenHostelAllowanceDetails2021.MonthlyExemptedAllowance(19) = CheckNumericValue(txtEA20.Text)
            ChildrenHostelAllowanceDetails2021.MonthlyTaxableAllowance(19) = CheckNumericValue(txtTA20.Text)
            ' Slot 19 is the last slot whose flag these handlers clear.
            ChildrenHostelAllowanceDetails2021.MonthlyIsAllowanceComputed(19) = False


            ' Runs after slot 19 is fully written, so anything it reads from the arrays for this
            ' row is current.
            Call OtherSumFunc()


        End If
    End Sub


End Class
