' Keeps rows 13 to 24 of the gas, water and electricity perquisite entry grid in step with the
' shared GasWaterElectricityPerquisiteDetails arrays. Each of the twelve TextChanged handlers
' serves one row and acts only once IsFormLoaded is True. It cleans the numeric box that fired,
' then copies the row's amount paid, name, dropdown index and recovered amount into array slot row
' minus one. Next it writes paid minus recovered, passed through NonNegativeValue, into the row's
' txtTP box, stores that box's value and clears the row's computed flag. Every handler ends with
' GasWaterElectricitySumFunc, so totals are refreshed only after the slot is written; because
' txtTP is among each handler's own events, writing it re-enters the same handler.
Imports System.Text.RegularExpressions
Imports DataAccessLayer.modGlobal
Imports DataAccessLayer.modFunction
Imports DataAccessLayer.CmnDataManager
Imports System.Data.SqlClient

Partial Public Class frmGasWaterElectricityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Row 13 writes slot 12 of each array. One handler serves the row's paid, name, txtTP and
    ''' recovered boxes, so a change to any of them recomputes the whole row, not just the edited
    ''' field.
    ''' </summary>
    Private Sub txtSalary13_TextChanged(sender As Object, e As EventArgs) Handles txtSalary13.TextChanged, NOP13.TextChanged, txtTP13.TextChanged, txtAmoRec13.TextChanged
        ' Text assigned to these boxes before IsFormLoaded is True fires this event too; the guard
        ' keeps such text out of the arrays and the totals.
        If Me.IsFormLoaded = True Then
            ' The name box is left as typed; only the numeric boxes go through the cleanup below.
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then ' using for validation in numeric fields
                ' The pattern removes lowercase letters and any run of non-word characters but the point, so a
                ' comma, minus sign or space goes too. "12.50" reaches
                ' CheckNumericValue as "12.50" and "-300" as "300". Writing the cleaned text back
                ' can raise this handler again.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", "")) ' not allow to enter any alphabet or special character but the point
            End If
            ' Every field is reread from its own control rather than from sender, so the slot ends
            ' up matching the whole row whichever box fired.
            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(12) = CheckNumericValue(txtSalary13.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(12) = NOP13.Text
            ' The dropdown's SelectedIndex, not a value taken from its items, is stored as the
            ' provider id.
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(12) = ddFacilityProvided13.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(12) = CheckNumericValue(txtAmoRec13.Text)
            ' Worked example: paid 5000 and recovered 1200 give 3800, which is handed to
            ' NonNegativeValue before the result goes into txtTP13.
            txtTP13.Text = NonNegativeValue(CheckNumericValue(txtSalary13.Text) - CheckNumericValue(txtAmoRec13.Text))
            ' The stored value is reread from txtTP13 after the assignment above, so it is
            ' whatever that box now holds once CheckNumericValue converts it.
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(12) = CheckNumericValue(txtTP13.Text)
            ' The computed flag is cleared on every edit of the row, whichever of the four boxes
            ' fired.
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = False
            ' Called last so the sum sees all of slot 12's new values; moving it above the stores
            ' would total the previous ones.
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as row 13, for row 14 and slot 13 of each array.
    ''' </summary>
    Private Sub txtSalary14_TextChanged(sender As Object, e As EventArgs) Handles txtSalary14.TextChanged, NOP14.TextChanged, txtTP14.TextChanged, txtAmoRec14.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then ' using for validation in numeric fields
                ' Uppercase letters and underscores are word characters and not lowercase, so the
                ' pattern keeps them: "12A" fails IsNumeric, survives the replace unchanged and
                ' reaches CheckNumericValue as "12A".
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", "")) ' not allow to enter any alphabet or special character but the point
            End If
            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(13) = CheckNumericValue(txtSalary14.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(13) = NOP14.Text
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(13) = ddFacilityProvided14.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(13) = CheckNumericValue(txtAmoRec14.Text)
            ' Assigning txtTP14 raises TextChanged on a box this handler listens to, so the
            ' handler can run again, nested, before the lines below execute.
            txtTP14.Text = NonNegativeValue(CheckNumericValue(txtSalary14.Text) - CheckNumericValue(txtAmoRec14.Text))
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(13) = CheckNumericValue(txtTP14.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = False
            ' When the nested run from txtTP14 has happened, it has already stored slot 13 and
            ' summed once; this call sums again.
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 15 maps to slot 14.
    ''' </summary>
    Private Sub txtSalary15_TextChanged(sender As Object, e As EventArgs) Handles txtSalary15.TextChanged, NOP15.TextChanged, txtTP15.TextChanged, txtAmoRec15.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then ' using for validation in numeric fields
                ' IsNumeric accepts some text that the pattern still rewrites: "1e5" is numeric,
                ' yet its lowercase e matches, so the box is set from CheckNumericValue("15").
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", "")) ' not allow to enter any alphabet or special character but the point

            End If
            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(14) = CheckNumericValue(txtSalary15.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(14) = NOP15.Text
            ' ddFacilityProvided15 is not among this handler's events, so a new selection on its
            ' own leaves slot 14 unchanged until one of the four boxes next changes.
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(14) = ddFacilityProvided15.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(14) = CheckNumericValue(txtAmoRec15.Text)
            ' When recovered exceeds paid, for example paid 800 and recovered 1000, the difference
            ' handed to NonNegativeValue is -200.
            txtTP15.Text = NonNegativeValue(CheckNumericValue(txtSalary15.Text) - CheckNumericValue(txtAmoRec15.Text))
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(14) = CheckNumericValue(txtTP15.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = False
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 16 maps to slot 15.
    ''' </summary>
    Private Sub txtSalary16_TextChanged(sender As Object, e As EventArgs) Handles txtSalary16.TextChanged, NOP16.TextChanged, txtTP16.TextChanged, txtAmoRec16.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then ' using for validation in numeric fields
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", "")) ' not allow to enter any alphabet or special character but the point
            End If
            ' Each handler hard-codes its slot in six assignments; renumbering a row means
            ' changing all of them together, or the row's fields land in different slots.
            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(15) = CheckNumericValue(txtSalary16.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(15) = NOP16.Text
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(15) = ddFacilityProvided16.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(15) = CheckNumericValue(txtAmoRec16.Text)
            ' The subtraction uses the box texts after the cleanup above, so a sender rewritten by
            ' the cleanup contributes its cleaned value.
            txtTP16.Text = NonNegativeValue(CheckNumericValue(txtSalary16.Text) - CheckNumericValue(txtAmoRec16.Text))
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(15) = CheckNumericValue(txtTP16.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = False
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 17 maps to slot 16.
    ''' </summary>
    Private Sub txtSalary17_TextChanged(sender As Object, e As EventArgs) Handles txtSalary17.TextChanged, NOP17.TextChanged, txtTP17.TextChanged, txtAmoRec17.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then ' using for validation in numeric fields
                ' The nested run raised by rewriting sender stores and totals the row first; this
                ' outer run then repeats the same stores with the cleaned text.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", "")) ' not allow to enter any alphabet or special character but the point
            End If
            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(16) = CheckNumericValue(txtSalary17.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(16) = NOP17.Text
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(16) = ddFacilityProvided17.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(16) = CheckNumericValue(txtAmoRec17.Text)
            ' Worked example with decimals: paid 1250.75 and recovered 250.25 give 1000.5 for
            ' NonNegativeValue.
            txtTP17.Text = NonNegativeValue(CheckNumericValue(txtSalary17.Text) - CheckNumericValue(txtAmoRec17.Text))
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(16) = CheckNumericValue(txtTP17.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = False
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 18 maps to slot 17.
    ''' </summary>
    Private Sub txtSalary18_TextChanged(sender As Object, e As EventArgs) Handles txtSalary18.TextChanged, NOP18.TextChanged, txtTP18.TextChanged, txtAmoRec18.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then ' using for validation in numeric fields
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", "")) ' not allow to enter any alphabet or special character but the point
            End If
            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(17) = CheckNumericValue(txtSalary18.Text)
            ' The name box's text is stored as is, including when it is empty.
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(17) = NOP18.Text
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(17) = ddFacilityProvided18.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(17) = CheckNumericValue(txtAmoRec18.Text)
            txtTP18.Text = NonNegativeValue(CheckNumericValue(txtSalary18.Text) - CheckNumericValue(txtAmoRec18.Text))
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(17) = CheckNumericValue(txtTP18.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = False
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 19 maps to slot 18.
    ''' </summary>
    Private Sub txtSalary19_TextChanged(sender As Object, e As EventArgs) Handles txtSalary19.TextChanged, NOP19.TextChanged, txtTP19.TextChanged, txtAmoRec19.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then ' using for validation in numeric fields
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", "")) ' not allow to enter any alphabet or special character but the point
            End If
            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(18) = CheckNumericValue(txtSalary19.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(18) = NOP19.Text
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(18) = ddFacilityProvided19.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(18) = CheckNumericValue(txtAmoRec19.Text)
            ' txtTP19 is rewritten even when the edit was made in txtTP19 itself, so anything
            ' typed there is replaced by paid minus recovered.
            txtTP19.Text = NonNegativeValue(CheckNumericValue(txtSalary19.Text) - CheckNumericValue(txtAmoRec19.Text))
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(18) = CheckNumericValue(txtTP19.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = False
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 20 maps to slot 19.
    ''' </summary>
    Private Sub txtSalary20_TextChanged(sender As Object, e As EventArgs) Handles txtSalary20.TextChanged, NOP20.TextChanged, txtTP20.TextChanged, txtAmoRec20.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then ' using for validation in numeric fields
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", "")) ' not allow to enter any alphabet or special character but the point
            End If
            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(19) = CheckNumericValue(txtSalary20.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(19) = NOP20.Text
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(19) = ddFacilityProvided20.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(19) = CheckNumericValue(txtAmoRec20.Text)
            ' The same subtraction runs on every event of the row, including edits to the name box
            ' alone.
            txtTP20.Text = NonNegativeValue(CheckNumericValue(txtSalary20.Text) - CheckNumericValue(txtAmoRec20.Text))
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(19) = CheckNumericValue(txtTP20.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = False
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 21 maps to slot 20.
    ''' </summary>
    Private Sub txtSalary21_TextChanged(sender As Object, e As EventArgs) Handles txtSalary21.TextChanged, NOP21.TextChanged, txtTP21.TextChanged, txtAmoRec21.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then ' using for validation in numeric fields
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", "")) ' not allow to enter any alphabet or special character but the point
            End If
            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(20) = CheckNumericValue(txtSalary21.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(20) = NOP21.Text
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(20) = ddFacilityProvided21.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(20) = CheckNumericValue(txtAmoRec21.Text)
            ' MonthlyPerquisiteValue(20) comes from the box text, not straight from the
            ' subtraction, so it holds the value as it comes back out of text.
            txtTP21.Text = NonNegativeValue(CheckNumericValue(txtSalary21.Text) - CheckNumericValue(txtAmoRec21.Text))
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(20) = CheckNumericValue(txtTP21.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = False
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 22 maps to slot 21.
    ''' </summary>
    Private Sub txtSalary22_TextChanged(sender As Object, e As EventArgs) Handles txtSalary22.TextChanged, NOP22.TextChanged, txtTP22.TextChanged, txtAmoRec22.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then ' using for validation in numeric fields
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", "")) ' not allow to enter any alphabet or special character but the point
            End If
            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(21) = CheckNumericValue(txtSalary22.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(21) = NOP22.Text
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(21) = ddFacilityProvided22.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(21) = CheckNumericValue(txtAmoRec22.Text)
            txtTP22.Text = NonNegativeValue(CheckNumericValue(txtSalary22.Text) - CheckNumericValue(txtAmoRec22.Text))
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(21) = CheckNumericValue(txtTP22.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = False
            ' The nested run caused by writing txtTP22 may already have summed; this call sums
            ' once more with the row as it now stands.
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 23 maps to slot 22.
    ''' </summary>
    Private Sub txtSalary23_TextChanged(sender As Object, e As EventArgs) Handles txtSalary23.TextChanged, NOP23.TextChanged, txtTP23.TextChanged, txtAmoRec23.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then ' using for validation in numeric fields
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", "")) ' not allow to enter any alphabet or special character but the point
            End If
            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(22) = CheckNumericValue(txtSalary23.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(22) = NOP23.Text
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(22) = ddFacilityProvided23.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(22) = CheckNumericValue(txtAmoRec23.Text)
            txtTP23.Text = NonNegativeValue(CheckNumericValue(txtSalary23.Text) - CheckNumericValue(txtAmoRec23.Text))
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(22) = CheckNumericValue(txtTP23.Text)
            ' The flag is cleared even when none of the row's numbers changed, for example when
            ' only the name text was edited.
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = False
            GasWaterElectricitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 24 is the last row handled here and maps to slot 23, the highest index these handlers
    ''' write.
    ''' </summary>
    Private Sub txtSalary24_TextChanged(sender As Object, e As EventArgs) Handles txtSalary24.TextChanged, NOP24.TextChanged, txtTP24.TextChanged, txtAmoRec24.TextChanged
        If Me.IsFormLoaded = True Then
            If sender.name.ToString().Contains("NOP") = False And sender.name.ToString().Contains("ddFacilityProvided") = False Then ' using for validation in numeric fields
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", "")) ' not allow to enter any alphabet or special character but the point
            End If
            GasWaterElectricityPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(23) = CheckNumericValue(txtSalary24.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteName(23) = NOP24.Text
            GasWaterElectricityPerquisiteDetails.MonthlyFacilityProviderId(23) = ddFacilityProvided24.SelectedIndex
            GasWaterElectricityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(23) = CheckNumericValue(txtAmoRec24.Text)
            ' Worked example: paid 300 and recovered 300 give a difference of 0, the case of a
            ' fully recovered row.
            txtTP24.Text = NonNegativeValue(CheckNumericValue(txtSalary24.Text) - CheckNumericValue(txtAmoRec24.Text))
            GasWaterElectricityPerquisiteDetails.MonthlyPerquisiteValue(23) = CheckNumericValue(txtTP24.Text)
            GasWaterElectricityPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = False
            ' Refreshes the totals after slot 23 is written, as each row above does for its own
            ' slot.
            GasWaterElectricitySumFunc()
        End If
    End Sub


End Class
