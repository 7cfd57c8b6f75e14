' Keeps twelve on-screen rows of gas, water and electricity perquisite entry in step with the
' shared GasWaterElectricityPerquisiteDetails arrays. Handler n serves row n and writes array slot
' n-1, so each array needs at least twelve slots. An edit to a row's amount, recovered amount,
' name or result box first cleans the typed text, then copies every field of that row into the
' arrays. It then recomputes the row result as amount minus recovered, stores it, and calls
' GasWaterElectricitySumFunc last so the totals see the row just stored.
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI.Docking
Imports DataAccessLayer
Imports LicenseModule
Imports QUAMEFEN.classes
Imports QUAMEFEN.modFunctions
Imports GenricClass
Imports TelerikData
Imports GenerateSelectionQuary

Partial Public Class frmGasWaterElectricityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Row 1 handler, shared by four controls. It stores the whole row again whichever box changed,
    ''' so the array slot never holds a mix of old and new fields. Because txtTP1 is one of the
    ''' handled controls, writing the result at the end re-enters this handler. The second pass
    ''' writes the same difference again, so the chain settles instead of looping.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(sender As Object, e As EventArgs) Handles txtTP1.TextChanged, txtAmoRec1.TextChanged, txtSalary1.TextChanged, NOP1.TextChanged
        ' IsFormLoaded is set elsewhere. While it is False, text filled in during form setup
        ' neither overwrites the details arrays nor triggers the sum.
        If IsFormLoaded Then
            ' sender is an Object, so .name is resolved late-bound at run time. The NOP box holds
            ' free text, so it skips numeric cleaning but still falls through to the store and
            ' recompute below.
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' The pattern removes lowercase letters and any run of non-word characters but the point. For
                ' example, "1,200" becomes "1200" and "-300" becomes "300", so a negative amount
                ' cannot be entered. Writing the cleaned text back raises TextChanged again when
                ' it differs from what was typed.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Slot 0 is row 1. The values are read after cleaning, so the arrays get the sanitized
            ' amounts and not the raw keystrokes.
            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(0) = Me.CheckNumericValue(Me.txtSalary1.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(0) = Me.NOP1.Text
            ' This stores the dropdown's SelectedIndex, a position in its list rather than an item
            ' value. With nothing selected it is -1.
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(0) = Me.ddFacilityProvided1.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0) = Me.CheckNumericValue(Me.txtAmoRec1.Text)

            ' For example, an amount of 5000 with 1200 recovered gives 3800 in txtTP1. The
            ' difference is passed through modCommon.NonNegativeValue before it is shown.
            Me.txtTP1.Text = modCommon.NonNegativeValue(Me.CheckNumericValue(Me.txtSalary1.Text) - Me.CheckNumericValue(Me.txtAmoRec1.Text))

            ' The stored value is read back from the result box's text rather than taken from the
            ' subtraction, so the array matches exactly what is displayed.
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(0) = Me.CheckNumericValue(Me.txtTP1.Text)
            ' Every edit clears this row's computed flag, whichever of the four boxes changed.
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = False
            ' This must run after all slot-0 fields are written, because it works from the arrays,
            ' not from the text boxes.
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 2, the same sequence as row 1 on array slot 1, with txtTP2 re-entering the handler when
    ''' its result changes.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(sender As Object, e As EventArgs) Handles txtTP2.TextChanged, txtAmoRec2.TextChanged, txtSalary2.TextChanged, NOP2.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' IsNumeric alone is not enough. For example, "1e5" passes IsNumeric but matches
                ' [a-z], so the e is stripped and the box becomes "15".
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(1) = Me.CheckNumericValue(Me.txtSalary2.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(1) = Me.NOP2.Text
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(1) = Me.ddFacilityProvided2.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1) = Me.CheckNumericValue(Me.txtAmoRec2.Text)

            ' For example, an amount of 800 with 800 recovered gives 0. A recovered amount of 300
            ' gives 500.
            Me.txtTP2.Text = modCommon.NonNegativeValue(Me.CheckNumericValue(Me.txtSalary2.Text) - Me.CheckNumericValue(Me.txtAmoRec2.Text))

            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(1) = Me.CheckNumericValue(Me.txtTP2.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = False
            ' Recalculates totals after slot 1 is complete.
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 3, the same flow on array slot 2.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(sender As Object, e As EventArgs) Handles txtTP3.TextChanged, txtAmoRec3.TextChanged, txtSalary3.TextChanged, NOP3.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(2) = Me.CheckNumericValue(Me.txtSalary3.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(2) = Me.NOP3.Text
            ' This is the third dropdown's list position. A change in it alone does not reach this
            ' handler, because the dropdown is not in the Handles list. It is picked up on the
            ' next text edit in the row.
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(2) = Me.ddFacilityProvided3.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2) = Me.CheckNumericValue(Me.txtAmoRec3.Text)

            Me.txtTP3.Text = modCommon.NonNegativeValue(Me.CheckNumericValue(Me.txtSalary3.Text) - Me.CheckNumericValue(Me.txtAmoRec3.Text))

            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(2) = Me.CheckNumericValue(Me.txtTP3.Text)
            ' The flag is cleared for slot 2 only. Other rows keep their own flag.
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = False
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 4, the same flow on array slot 3.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(sender As Object, e As EventArgs) Handles txtTP4.TextChanged, txtAmoRec4.TextChanged, txtSalary4.TextChanged, NOP4.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(3) = Me.CheckNumericValue(Me.txtSalary4.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(3) = Me.NOP4.Text
            ' Slot 3 takes ddFacilityProvided4's position, -1 when empty.
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(3) = Me.ddFacilityProvided4.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3) = Me.CheckNumericValue(Me.txtAmoRec4.Text)

            ' The result box txtTP4 is recomputed from the amount and recovered boxes, so text
            ' typed into it directly is replaced on the same edit.
            Me.txtTP4.Text = modCommon.NonNegativeValue(Me.CheckNumericValue(Me.txtSalary4.Text) - Me.CheckNumericValue(Me.txtAmoRec4.Text))

            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(3) = Me.CheckNumericValue(Me.txtTP4.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = False
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 5, the same flow on array slot 4.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(sender As Object, e As EventArgs) Handles txtTP5.TextChanged, txtAmoRec5.TextChanged, txtSalary5.TextChanged, NOP5.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(4) = Me.CheckNumericValue(Me.txtSalary5.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(4) = Me.NOP5.Text
            ' The provider position for row 5 is copied on every edit of the row's text boxes.
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(4) = Me.ddFacilityProvided5.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4) = Me.CheckNumericValue(Me.txtAmoRec5.Text)

            ' Amount minus recovered for row 5. Writing txtTP5 re-raises this handler once, when
            ' the value differs.
            Me.txtTP5.Text = modCommon.NonNegativeValue(Me.CheckNumericValue(Me.txtSalary5.Text) - Me.CheckNumericValue(Me.txtAmoRec5.Text))

            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(4) = Me.CheckNumericValue(Me.txtTP5.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = False
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 6, the same flow on array slot 5.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(sender As Object, e As EventArgs) Handles txtTP6.TextChanged, txtAmoRec6.TextChanged, txtSalary6.TextChanged, NOP6.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(5) = Me.CheckNumericValue(Me.txtSalary6.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(5) = Me.NOP6.Text
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(5) = Me.ddFacilityProvided6.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5) = Me.CheckNumericValue(Me.txtAmoRec6.Text)

            ' Row 6 result. Cleaning of the source boxes has already happened above, so
            ' CheckNumericValue sees digits and a point.
            Me.txtTP6.Text = modCommon.NonNegativeValue(Me.CheckNumericValue(Me.txtSalary6.Text) - Me.CheckNumericValue(Me.txtAmoRec6.Text))

            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(5) = Me.CheckNumericValue(Me.txtTP6.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = False
            ' The total is refreshed with slot 5 updated.
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 7, the same flow on array slot 6.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(sender As Object, e As EventArgs) Handles txtTP7.TextChanged, txtAmoRec7.TextChanged, txtSalary7.TextChanged, NOP7.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(6) = Me.CheckNumericValue(Me.txtSalary7.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(6) = Me.NOP7.Text
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(6) = Me.ddFacilityProvided7.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6) = Me.CheckNumericValue(Me.txtAmoRec7.Text)

            ' Row 7 result, amount minus recovered, e.g. 2500 - 500 = 2000.
            Me.txtTP7.Text = modCommon.NonNegativeValue(Me.CheckNumericValue(Me.txtSalary7.Text) - Me.CheckNumericValue(Me.txtAmoRec7.Text))

            ' Slot 6 gets the displayed result text as a number.
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(6) = Me.CheckNumericValue(Me.txtTP7.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = False
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 8, the same flow on array slot 7.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(sender As Object, e As EventArgs) Handles txtTP8.TextChanged, txtAmoRec8.TextChanged, txtSalary8.TextChanged, NOP8.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(7) = Me.CheckNumericValue(Me.txtSalary8.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(7) = Me.NOP8.Text
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(7) = Me.ddFacilityProvided8.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7) = Me.CheckNumericValue(Me.txtAmoRec8.Text)

            ' Row 8 result. This assignment is what makes txtTP8's own TextChanged route back
            ' here.
            Me.txtTP8.Text = modCommon.NonNegativeValue(Me.CheckNumericValue(Me.txtSalary8.Text) - Me.CheckNumericValue(Me.txtAmoRec8.Text))

            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(7) = Me.CheckNumericValue(Me.txtTP8.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = False
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 9, the same flow on array slot 8.
    ''' </summary>
    Private Sub txtSalary9_TextChanged(sender As Object, e As EventArgs) Handles txtTP9.TextChanged, txtAmoRec9.TextChanged, txtSalary9.TextChanged, NOP9.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(8) = Me.CheckNumericValue(Me.txtSalary9.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(8) = Me.NOP9.Text
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(8) = Me.ddFacilityProvided9.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8) = Me.CheckNumericValue(Me.txtAmoRec9.Text)

            ' Row 9 result computed from the cleaned amount and recovered boxes.
            Me.txtTP9.Text = modCommon.NonNegativeValue(Me.CheckNumericValue(Me.txtSalary9.Text) - Me.CheckNumericValue(Me.txtAmoRec9.Text))

            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(8) = Me.CheckNumericValue(Me.txtTP9.Text)
            ' Slot 8 is marked as not computed after each edit.
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = False
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 10, the same flow on array slot 9.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(sender As Object, e As EventArgs) Handles txtTP10.TextChanged, txtAmoRec10.TextChanged, txtSalary10.TextChanged, NOP10.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(9) = Me.CheckNumericValue(Me.txtSalary10.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(9) = Me.NOP10.Text
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(9) = Me.ddFacilityProvided10.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9) = Me.CheckNumericValue(Me.txtAmoRec10.Text)

            ' Row 10 result. Its recursion through txtTP10 stops once the text no longer changes.
            Me.txtTP10.Text = modCommon.NonNegativeValue(Me.CheckNumericValue(Me.txtSalary10.Text) - Me.CheckNumericValue(Me.txtAmoRec10.Text))

            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(9) = Me.CheckNumericValue(Me.txtTP10.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = False
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 11, the same flow on array slot 10.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(sender As Object, e As EventArgs) Handles txtTP11.TextChanged, txtAmoRec11.TextChanged, txtSalary11.TextChanged, NOP11.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(10) = Me.CheckNumericValue(Me.txtSalary11.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(10) = Me.NOP11.Text
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(10) = Me.ddFacilityProvided11.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10) = Me.CheckNumericValue(Me.txtAmoRec11.Text)

            ' Row 11 result stored into txtTP11, then read back for slot 10.
            Me.txtTP11.Text = modCommon.NonNegativeValue(Me.CheckNumericValue(Me.txtSalary11.Text) - Me.CheckNumericValue(Me.txtAmoRec11.Text))

            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(10) = Me.CheckNumericValue(Me.txtTP11.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = False
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 12, the last row, writing array slot 11, the highest index used by these handlers.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(sender As Object, e As EventArgs) Handles txtTP12.TextChanged, txtAmoRec12.TextChanged, txtSalary12.TextChanged, NOP12.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = Me.CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(11) = Me.CheckNumericValue(Me.txtSalary12.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(11) = Me.NOP12.Text
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(11) = Me.ddFacilityProvided12.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11) = Me.CheckNumericValue(Me.txtAmoRec12.Text)

            ' Row 12 result, amount minus recovered, passed through modCommon.NonNegativeValue.
            Me.txtTP12.Text = modCommon.NonNegativeValue(Me.CheckNumericValue(Me.txtSalary12.Text) - Me.CheckNumericValue(Me.txtAmoRec12.Text))

            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(11) = Me.CheckNumericValue(Me.txtTP12.Text)
            ' The computed flag for the final slot is cleared before totals run.
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = False
            ' This is called last in every handler, so the sum always reflects the row just
            ' edited.
            GasWaterElectricitySumFunc()
        End If
    End Sub
End Class
