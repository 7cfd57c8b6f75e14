' Keeps rows 8 to 14 of the movable-asset perquisite grid in step with the shared
' MovableAssetPerquisiteDetails arrays. Each row has one handler wired to the TextChanged events
' of that row's cost, years, amount-recovered, depreciated-value, taxable-value and name boxes.
' Once IsFormLoaded is True, a handler cleans the edited numeric box and copies the row into the
' array slot one below the row number. It then gets the depreciated and taxable values from
' Perquisites.CalculateMovableAssetSoldByEmployerPerquisite, writes them back to the row, and
' calls MovablePerquisiteSumFunc so the totals follow. Rows differ only in their control names and
' slot index.
Imports System.Text.RegularExpressions
Imports DataAccessLayer.ClsSalaryCalculation
Imports DataAccessLayer.ClsSalaryCalculation.Perquisites
Imports DataAccessLayer


Partial Public Class frmMovableAssetSoldByEmployerPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Row 8 handler. It handles every editable box in the row, so any change recomputes the whole
    ''' row, not just the field touched. After it returns, slot 7 reflects the current contents of
    ''' every box in the row.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(sender As Object, e As EventArgs) Handles txtAssetCostEmployer8.TextChanged, txtNoOfYears8.TextChanged, txtAmoRec8.TextChanged, txtRentPaid8.TextChanged, txtTP8.TextChanged, NOP8.TextChanged
        ' Nothing is stored or calculated until IsFormLoaded is True, so text put into these boxes
        ' while that flag is False leaves the shared arrays and totals as they were.
        If IsFormLoaded = True Then
            ' sender is typed Object, so Name and Text are resolved by late binding at run time.
            ' Whether a box is cleaned depends only on its control name, so a name box renamed
            ' without NOP would be stripped like a number.
            If Not sender.name.ToString().Contains("NOP") And Not sender.name.ToString().Contains("ddFacilityProvided") Then
                ' Removes lowercase letters and every run of non-word characters but the point, then passes the
                ' rest to CheckNumericValue. For example, "1,20,000" becomes "120000". Uppercase
                ' letters, digits and underscores are left in. The NOP box is skipped so the
                ' perquisite name keeps its spaces and punctuation.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' The slot index is the row number minus one, so row 8 writes element 7 and row 14
            ' writes element 13. The inputs go into the arrays before the calculation call, so the
            ' stored inputs are already current even if that call throws.
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(8 - 1) = CheckNumericValue(txtNoOfYears8.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(8 - 1) = CheckNumericValue(txtAssetCostEmployer8.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(8 - 1) = NOP8.Text()
            ' The raw SelectedIndex is stored as the asset type id, so an empty selection is
            ' stored as -1.
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(8 - 1) = ddFacilityProvided8.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(8 - 1) = CheckNumericValue(txtAmoRec8.Text)
            Dim RCls = New Perquisites()
            Dim lResults = New PerquisiteResultsMovableAssetSoldByEmployerPerquisite()
            ' The asset type and the years are forced to whole numbers with CInt, which rounds
            ' half to even. For example, 2.5 years is passed as 2 and 3.5 years as 4.
            lResults = RCls.CalculateMovableAssetSoldByEmployerPerquisite(CInt(CheckNumericValue(ddFacilityProvided8.SelectedIndex)), CheckNumericValue(txtAssetCostEmployer8.Text), CInt(CheckNumericValue(txtNoOfYears8.Text)), CheckNumericValue(txtAmoRec8.Text))

            ' txtTP8 and txtRentPaid8 are in this handler's Handles list. When these assignments
            ' change their text, the handler runs again from the top with the same inputs before
            ' the next line here executes.
            txtTP8.Text = lResults.Taxablevalueofperquisite
            txtRentPaid8.Text = lResults.Depreciatedvalueofasset
            ' The depreciated and taxable values are read back from the boxes through
            ' CheckNumericValue, not taken from lResults, so the arrays hold the figures the row
            ' displays.
            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(8 - 1) = CheckNumericValue(txtRentPaid8.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(8 - 1) = CheckNumericValue(txtTP8.Text)
            ' This flag is cleared on every edit, so code that checks it sees the slot as not yet
            ' computed after any change to the row.
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(8 - 1) = False
            ' The totals are rebuilt last, after both the inputs and the results for the slot are
            ' in the arrays. Calling this earlier would sum stale values for this row.
            MovablePerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 9 handler; it follows the same steps as row 8 and writes slot 8.
    ''' </summary>
    Private Sub txtSalary9_TextChanged(sender As Object, e As EventArgs) Handles txtAssetCostEmployer9.TextChanged, txtNoOfYears9.TextChanged, txtAmoRec9.TextChanged, txtRentPaid9.TextChanged, txtTP9.TextChanged, NOP9.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString().Contains("NOP") And Not sender.name.ToString().Contains("ddFacilityProvided") Then
                ' The text is rewritten only when it is not numeric or contains a stripped
                ' character, so clean input such as 12.5 is left alone. Rewriting every time would
                ' reassign sender.Text on each keystroke and raise TextChanged again. Signs and
                ' exponents are lost: -500 becomes 500, and 1e5 is reduced to 15 before
                ' CheckNumericValue sees it.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(9 - 1) = CheckNumericValue(txtNoOfYears9.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(9 - 1) = CheckNumericValue(txtAssetCostEmployer9.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(9 - 1) = NOP9.Text()
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(9 - 1) = ddFacilityProvided9.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(9 - 1) = CheckNumericValue(txtAmoRec9.Text)
            Dim RCls = New Perquisites()
            Dim lResults = New PerquisiteResultsMovableAssetSoldByEmployerPerquisite()
            lResults = RCls.CalculateMovableAssetSoldByEmployerPerquisite(CInt(CheckNumericValue(ddFacilityProvided9.SelectedIndex)), CheckNumericValue(txtAssetCostEmployer9.Text), CInt(CheckNumericValue(txtNoOfYears9.Text)), CheckNumericValue(txtAmoRec9.Text))

            txtTP9.Text = lResults.Taxablevalueofperquisite
            txtRentPaid9.Text = lResults.Depreciatedvalueofasset
            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(9 - 1) = CheckNumericValue(txtRentPaid9.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(9 - 1) = CheckNumericValue(txtTP9.Text)
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(9 - 1) = False
            MovablePerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 10 handler; it writes slot 9.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(sender As Object, e As EventArgs) Handles txtAssetCostEmployer10.TextChanged, txtNoOfYears10.TextChanged, txtAmoRec10.TextChanged, txtRentPaid10.TextChanged, txtTP10.TextChanged, NOP10.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString().Contains("NOP") And Not sender.name.ToString().Contains("ddFacilityProvided") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(10 - 1) = CheckNumericValue(txtNoOfYears10.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(10 - 1) = CheckNumericValue(txtAssetCostEmployer10.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(10 - 1) = NOP10.Text()
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(10 - 1) = ddFacilityProvided10.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(10 - 1) = CheckNumericValue(txtAmoRec10.Text)
            Dim RCls = New Perquisites()
            Dim lResults = New PerquisiteResultsMovableAssetSoldByEmployerPerquisite()
            ' The cost, years and amount recovered are each read through CheckNumericValue twice,
            ' once for the arrays above and once here for the calculation, so both uses start from
            ' the same box text.
            lResults = RCls.CalculateMovableAssetSoldByEmployerPerquisite(CInt(CheckNumericValue(ddFacilityProvided10.SelectedIndex)), CheckNumericValue(txtAssetCostEmployer10.Text), CInt(CheckNumericValue(txtNoOfYears10.Text)), CheckNumericValue(txtAmoRec10.Text))

            txtTP10.Text = lResults.Taxablevalueofperquisite
            txtRentPaid10.Text = lResults.Depreciatedvalueofasset
            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(10 - 1) = CheckNumericValue(txtRentPaid10.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(10 - 1) = CheckNumericValue(txtTP10.Text)
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(10 - 1) = False
            MovablePerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 11 handler; it writes slot 10.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(sender As Object, e As EventArgs) Handles txtAssetCostEmployer11.TextChanged, txtNoOfYears11.TextChanged, txtAmoRec11.TextChanged, txtRentPaid11.TextChanged, txtTP11.TextChanged, NOP11.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString().Contains("NOP") And Not sender.name.ToString().Contains("ddFacilityProvided") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(11 - 1) = CheckNumericValue(txtNoOfYears11.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(11 - 1) = CheckNumericValue(txtAssetCostEmployer11.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(11 - 1) = NOP11.Text()
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(11 - 1) = ddFacilityProvided11.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(11 - 1) = CheckNumericValue(txtAmoRec11.Text)
            Dim RCls = New Perquisites()
            Dim lResults = New PerquisiteResultsMovableAssetSoldByEmployerPerquisite()
            lResults = RCls.CalculateMovableAssetSoldByEmployerPerquisite(CInt(CheckNumericValue(ddFacilityProvided11.SelectedIndex)), CheckNumericValue(txtAssetCostEmployer11.Text), CInt(CheckNumericValue(txtNoOfYears11.Text)), CheckNumericValue(txtAmoRec11.Text))

            ' As in row 8, these two assignments re-enter this handler when txtTP11 and
            ' txtRentPaid11 change. Because those names contain no NOP, the nested pass also sends
            ' the result text through the cleaning step above.
            txtTP11.Text = lResults.Taxablevalueofperquisite
            txtRentPaid11.Text = lResults.Depreciatedvalueofasset
            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(11 - 1) = CheckNumericValue(txtRentPaid11.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(11 - 1) = CheckNumericValue(txtTP11.Text)
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(11 - 1) = False
            MovablePerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 12 handler; it writes slot 11.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(sender As Object, e As EventArgs) Handles txtAssetCostEmployer12.TextChanged, txtNoOfYears12.TextChanged, txtAmoRec12.TextChanged, txtRentPaid12.TextChanged, txtTP12.TextChanged, NOP12.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString().Contains("NOP") And Not sender.name.ToString().Contains("ddFacilityProvided") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(12 - 1) = CheckNumericValue(txtNoOfYears12.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(12 - 1) = CheckNumericValue(txtAssetCostEmployer12.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(12 - 1) = NOP12.Text()
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(12 - 1) = ddFacilityProvided12.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(12 - 1) = CheckNumericValue(txtAmoRec12.Text)
            Dim RCls = New Perquisites()
            Dim lResults = New PerquisiteResultsMovableAssetSoldByEmployerPerquisite()
            lResults = RCls.CalculateMovableAssetSoldByEmployerPerquisite(CInt(CheckNumericValue(ddFacilityProvided12.SelectedIndex)), CheckNumericValue(txtAssetCostEmployer12.Text), CInt(CheckNumericValue(txtNoOfYears12.Text)), CheckNumericValue(txtAmoRec12.Text))

            txtTP12.Text = lResults.Taxablevalueofperquisite
            txtRentPaid12.Text = lResults.Depreciatedvalueofasset
            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(12 - 1) = CheckNumericValue(txtRentPaid12.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(12 - 1) = CheckNumericValue(txtTP12.Text)
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(12 - 1) = False
            MovablePerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 13 handler; it writes slot 12.
    ''' </summary>
    Private Sub txtSalary13_TextChanged(sender As Object, e As EventArgs) Handles txtAssetCostEmployer13.TextChanged, txtNoOfYears13.TextChanged, txtAmoRec13.TextChanged, txtRentPaid13.TextChanged, txtTP13.TextChanged, NOP13.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString().Contains("NOP") And Not sender.name.ToString().Contains("ddFacilityProvided") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(13 - 1) = CheckNumericValue(txtNoOfYears13.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(13 - 1) = CheckNumericValue(txtAssetCostEmployer13.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(13 - 1) = NOP13.Text()
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(13 - 1) = ddFacilityProvided13.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(13 - 1) = CheckNumericValue(txtAmoRec13.Text)
            Dim RCls = New Perquisites()
            Dim lResults = New PerquisiteResultsMovableAssetSoldByEmployerPerquisite()
            lResults = RCls.CalculateMovableAssetSoldByEmployerPerquisite(CInt(CheckNumericValue(ddFacilityProvided13.SelectedIndex)), CheckNumericValue(txtAssetCostEmployer13.Text), CInt(CheckNumericValue(txtNoOfYears13.Text)), CheckNumericValue(txtAmoRec13.Text))

            txtTP13.Text = lResults.Taxablevalueofperquisite
            txtRentPaid13.Text = lResults.Depreciatedvalueofasset
            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(13 - 1) = CheckNumericValue(txtRentPaid13.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(13 - 1) = CheckNumericValue(txtTP13.Text)
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(13 - 1) = False
            MovablePerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 14 handler; it writes slot 13, the highest index used here, so each Monthly array needs
    ''' at least 14 elements or these assignments throw.
    ''' </summary>
    Private Sub txtSalary14_TextChanged(sender As Object, e As EventArgs) Handles txtAssetCostEmployer14.TextChanged, txtNoOfYears14.TextChanged, txtAmoRec14.TextChanged, txtRentPaid14.TextChanged, txtTP14.TextChanged, NOP14.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString().Contains("NOP") And Not sender.name.ToString().Contains("ddFacilityProvided") Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            MovableAssetPerquisiteDetails.MonthlyNoOfYearsAssetUsed(14 - 1) = CheckNumericValue(txtNoOfYears14.Text)
            MovableAssetPerquisiteDetails.MonthlyCostOfAsset(14 - 1) = CheckNumericValue(txtAssetCostEmployer14.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteName(14 - 1) = NOP14.Text()
            MovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(14 - 1) = ddFacilityProvided14.SelectedIndex
            MovableAssetPerquisiteDetails.MonthlyAmountRecovered(14 - 1) = CheckNumericValue(txtAmoRec14.Text)
            Dim RCls = New Perquisites()
            Dim lResults = New PerquisiteResultsMovableAssetSoldByEmployerPerquisite()
            lResults = RCls.CalculateMovableAssetSoldByEmployerPerquisite(CInt(CheckNumericValue(ddFacilityProvided14.SelectedIndex)), CheckNumericValue(txtAssetCostEmployer14.Text), CInt(CheckNumericValue(txtNoOfYears14.Text)), CheckNumericValue(txtAmoRec14.Text))

            txtTP14.Text = lResults.Taxablevalueofperquisite
            txtRentPaid14.Text = lResults.Depreciatedvalueofasset
            MovableAssetPerquisiteDetails.MonthlyDepreciatedValue(14 - 1) = CheckNumericValue(txtRentPaid14.Text)
            MovableAssetPerquisiteDetails.MonthlyPerquisiteValue(14 - 1) = CheckNumericValue(txtTP14.Text)
            MovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(14 - 1) = False
            MovablePerquisiteSumFunc()
        End If
    End Sub
End Class
