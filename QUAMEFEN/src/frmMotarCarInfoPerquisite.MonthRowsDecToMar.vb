' Keeps motor-car perquisite rows 9 to 12, plus rows 1 and 2, in step with the shared
' CarInfoPerquisiteDetails arrays, using the slot index one below the row number. Each TextChanged
' handler cleans the edited box and chooses hire charges or cost of car for the slot. It copies
' the other inputs into the slot, calls
' PerquisiteCalculation.CalculateMotorCarWithSelectionOption, writes the exempt and taxable
' amounts back into the row and then calls SumOnForm. The KeyPress handlers stop a row from
' holding both a cost and a hire charge. The CheckedChanged handlers set which boxes are usable
' from the capacity choice and then recalculate, and every recalculation waits until IsFormLoaded
' is set.
Imports System.Text.RegularExpressions
Imports DataAccessLayer

Partial Public Class frmMotarCarInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' One handler serves all nine boxes of row 9, including the wear-and-tear and perquisite-value
    ''' boxes that it writes itself, so those writes can re-enter this handler. The work inside then
    ''' runs again on the same inputs.
    ''' </summary>
    Private Sub txtCostofCar9_TextChanged(sender As Object, e As EventArgs) Handles _
        txtCostofCar9.TextChanged, txtValueofPerquisite9.TextChanged,
        txtAmountRecovered9.TextChanged, txtRunAndMaintain9.TextChanged,
        txtSalaryofDriver9.TextChanged, txtHireCharges9.TextChanged,
        txtWearTear9.TextChanged, txtOfficialExpenditure9.TextChanged, txtExpendiure9.TextChanged
        ' While IsFormLoaded is False, controls can be filled without recalculating or overwriting
        ' the stored slot 8 values.
        If (IsFormLoaded) Then
            ' Only lowercase letters and non-word characters but "." are stripped, so "12,500" becomes
            ' "12500" and a "." is kept. Uppercase letters and underscores are not
            ' matched by this pattern. Writing Text here can raise TextChanged again for the same
            ' control.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            ' Clearing the slot first means that when both hire charges and cost of car read as 0,
            ' the slot ends at 0. IsHiredApplicable(8) then keeps whatever value it held before.
            CarInfoPerquisiteDetails.CostOfCarOrHireCharges(8) = 0

            ' Hire charges win over cost of car. With hire 5000 and cost 800000,
            ' IsHiredApplicable(8) becomes True and the slot holds 5000. The KeyPress handler
            ' normally keeps both from being positive, but text that is set directly rather than
            ' typed bypasses it.
            If (CheckNumericValue(txtHireCharges9.Text) > 0) Then
                CarInfoPerquisiteDetails.IsHiredApplicable(8) = True
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(8) = CheckNumericValue(txtHireCharges9.Text)
            ElseIf (CheckNumericValue(txtCostofCar9.Text) > 0) Then
                CarInfoPerquisiteDetails.IsHiredApplicable(8) = False
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(8) = CheckNumericValue(txtCostofCar9.Text)
            End If

            ' Row 9 maps to zero-based slot 8. The official-purpose expenditure is stored here,
            ' but it is not one of the values passed to the calculation below.
            CarInfoPerquisiteDetails.DriverSalary(8) = CheckNumericValue(txtSalaryofDriver9.Text)
            CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(8) = CheckNumericValue(txtRunAndMaintain9.Text)
            CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(8) = CheckNumericValue(txtAmountRecovered9.Text)
            CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(8) = CheckNumericValue(txtExpendiure9.Text)
            CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(8) = CheckNumericValue(txtOfficialExpenditure9.Text)

            ' The new instance is replaced at once by the result that the calculation returns.
            Dim Result As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' The calculation gets the raw cost and hire values rather than the slot chosen above,
            ' plus the two capacity radio states and the driver check box as booleans.
            Result = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(SelectionCombination,
                CheckNumericValue(txtCostofCar9.Text),
                CheckNumericValue(txtHireCharges9.Text),
                CheckNumericValue(txtSalaryofDriver9.Text),
                CheckNumericValue(txtRunAndMaintain9.Text),
                CheckNumericValue(txtAmountRecovered9.Text),
                CheckNumericValue(txtExpendiure9.Text),
                ExceedsRadio9.Checked, DNExceeRadio9.Checked, DriverCheckBox9.Checked)
            ' The exempt amount is shown in the wear-and-tear box and the taxable amount in the
            ' perquisite-value box. Writing either box raises this same handler.
            txtWearTear9.Text = Result.ExemptedAmount

            txtValueofPerquisite9.Text = Result.TaxableAmount

            ' The slots are read back from the boxes just written, so they hold what
            ' CheckNumericValue parses from the displayed text, not the raw result fields.
            CarInfoPerquisiteDetails.WearAndTear(8) = CheckNumericValue(txtWearTear9.Text)
            CarInfoPerquisiteDetails.PerquisiteValue(8) = CheckNumericValue(txtValueofPerquisite9.Text)

            ' Totals are recomputed only after every slot 8 field is updated, so the sum includes
            ' this row's new values.
            SumOnForm()
        End If
    End Sub
    ''' <summary>
    ''' Typing one of the digits 1 to 9 into cost of car is refused while hire charges are positive,
    ''' and the reverse also holds. Val of the typed character is 0 for "0", ".", backspace and
    ''' letters, so those keys still pass. For example, with hire 3000, pressing "5" in cost of car
    ''' is swallowed and the message appears, but pressing "0" is accepted.
    ''' </summary>
    Private Sub txtCostofCar9_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCostofCar9.KeyPress, txtHireCharges9.KeyPress
        ' The sender is told apart by a substring of its control name, so both boxes of row 9
        ' share this one handler.
        If (sender.name.ToString.Contains("txtCostofCar")) Then
            If CheckNumericValue(Val(txtHireCharges9.Text)) > 0 And
                CheckNumericValue(Val(e.KeyChar)) > 0 Then
                ' Setting Handled drops the keystroke before it reaches the box, so the existing
                ' value stays unchanged.
                e.Handled = True
                DisplayMessage()
            End If
        ElseIf (sender.name.ToString.Contains("txtHireCharges")) Then
            If CheckNumericValue(Val(e.KeyChar)) > 0 And
                CheckNumericValue(Val(txtCostofCar9.Text)) > 0 Then
                e.Handled = True
                DisplayMessage()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Row 10 follows the same steps as row 9, with every stored value going to slot 9.
    ''' </summary>
    Private Sub txtCostofCar10_TextChanged(sender As Object, e As EventArgs) Handles _
        txtCostofCar10.TextChanged, txtValueofPerquisite10.TextChanged,
        txtAmountRecovered10.TextChanged, txtRunAndMaintain10.TextChanged,
        txtSalaryofDriver10.TextChanged, txtHireCharges10.TextChanged,
        txtWearTear10.TextChanged, txtOfficialExpenditure10.TextChanged, txtExpendiure10.TextChanged
        ' No recalculation happens until the form has finished loading.
        If (IsFormLoaded) Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Hire charges take precedence here as well. When both boxes are 0, slot 9 ends at 0
            ' and IsHiredApplicable(9) keeps its earlier value.
            CarInfoPerquisiteDetails.CostOfCarOrHireCharges(9) = 0
            If (CheckNumericValue(txtHireCharges10.Text) > 0) Then
                CarInfoPerquisiteDetails.IsHiredApplicable(9) = True
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(9) = CheckNumericValue(txtHireCharges10.Text)
            ElseIf (CheckNumericValue(txtCostofCar10.Text) > 0) Then
                CarInfoPerquisiteDetails.IsHiredApplicable(9) = False
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(9) = CheckNumericValue(txtCostofCar10.Text)
            End If

            CarInfoPerquisiteDetails.DriverSalary(9) = CheckNumericValue(txtSalaryofDriver10.Text)
            CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(9) = CheckNumericValue(txtRunAndMaintain10.Text)
            CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(9) = CheckNumericValue(txtAmountRecovered10.Text)
            CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(9) = CheckNumericValue(txtExpendiure10.Text)
            CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(9) = CheckNumericValue(txtOfficialExpenditure10.Text)

            Dim Result As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            Result = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(SelectionCombination,
                CheckNumericValue(txtCostofCar10.Text),
                CheckNumericValue(txtHireCharges10.Text),
                CheckNumericValue(txtSalaryofDriver10.Text),
                CheckNumericValue(txtRunAndMaintain10.Text),
                CheckNumericValue(txtAmountRecovered10.Text),
                CheckNumericValue(txtExpendiure10.Text),
                ExceedsRadio10.Checked, DNExceeRadio10.Checked, DriverCheckBox10.Checked)
            ' Writing these two output boxes raises this handler again, because they are in its
            ' Handles list.
            txtWearTear10.Text = Result.ExemptedAmount

            txtValueofPerquisite10.Text = Result.TaxableAmount

            ' Slot 9 takes the values parsed back from the displayed boxes.
            CarInfoPerquisiteDetails.WearAndTear(9) = CheckNumericValue(txtWearTear10.Text)
            CarInfoPerquisiteDetails.PerquisiteValue(9) = CheckNumericValue(txtValueofPerquisite10.Text)

            SumOnForm()
        End If
    End Sub
    ''' <summary>
    ''' The cost and hire guard for row 10 works as in row 9: a typed digit from 1 to 9 is refused
    ''' when the other box is already positive.
    ''' </summary>
    Private Sub txtCostofCar10_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCostofCar10.KeyPress, txtHireCharges10.KeyPress
        If (sender.name.ToString.Contains("txtCostofCar")) Then
            If CheckNumericValue(Val(txtHireCharges10.Text)) > 0 And
                CheckNumericValue(Val(e.KeyChar)) > 0 Then
                e.Handled = True
                DisplayMessage()
            End If
        ElseIf (sender.name.ToString.Contains("txtHireCharges")) Then
            If CheckNumericValue(Val(e.KeyChar)) > 0 And
                CheckNumericValue(Val(txtCostofCar10.Text)) > 0 Then
                e.Handled = True
                DisplayMessage()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Row 11 follows the same steps as row 9, with every stored value going to slot 10.
    ''' </summary>
    Private Sub txtCostofCar11_TextChanged(sender As Object, e As EventArgs) Handles _
        txtCostofCar11.TextChanged, txtValueofPerquisite11.TextChanged,
        txtAmountRecovered11.TextChanged, txtRunAndMaintain11.TextChanged,
        txtSalaryofDriver11.TextChanged, txtHireCharges11.TextChanged,
        txtWearTear11.TextChanged, txtOfficialExpenditure11.TextChanged, txtExpendiure11.TextChanged
        If (IsFormLoaded) Then
            ' Cleaning the sender's text before reading the boxes below makes the value that was
            ' just edited parse cleanly.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            ' Slot 10 is reset so that the branch below decides between hire and cost afresh on
            ' each edit.
            CarInfoPerquisiteDetails.CostOfCarOrHireCharges(10) = 0

            If (CheckNumericValue(txtHireCharges11.Text) > 0) Then
                CarInfoPerquisiteDetails.IsHiredApplicable(10) = True
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(10) = CheckNumericValue(txtHireCharges11.Text)
            ElseIf (CheckNumericValue(txtCostofCar11.Text) > 0) Then
                CarInfoPerquisiteDetails.IsHiredApplicable(10) = False
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(10) = CheckNumericValue(txtCostofCar11.Text)
            End If

            CarInfoPerquisiteDetails.DriverSalary(10) = CheckNumericValue(txtSalaryofDriver11.Text)
            CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(10) = CheckNumericValue(txtRunAndMaintain11.Text)
            CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(10) = CheckNumericValue(txtAmountRecovered11.Text)
            CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(10) = CheckNumericValue(txtExpendiure11.Text)
            ' As in the other rows, the official-purpose value is stored but not passed to the
            ' calculation.
            CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(10) = CheckNumericValue(txtOfficialExpenditure11.Text)

            Dim Result As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            Result = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(SelectionCombination,
                CheckNumericValue(txtCostofCar11.Text),
                CheckNumericValue(txtHireCharges11.Text),
                CheckNumericValue(txtSalaryofDriver11.Text),
                CheckNumericValue(txtRunAndMaintain11.Text),
                CheckNumericValue(txtAmountRecovered11.Text),
                CheckNumericValue(txtExpendiure11.Text),
                ExceedsRadio11.Checked, DNExceeRadio11.Checked, DriverCheckBox11.Checked)

            ' The exempt result goes to wear and tear and the taxable result to the perquisite
            ' value, and both writes re-enter this handler.
            txtWearTear11.Text = Result.ExemptedAmount

            txtValueofPerquisite11.Text = Result.TaxableAmount

            CarInfoPerquisiteDetails.WearAndTear(10) = CheckNumericValue(txtWearTear11.Text)
            CarInfoPerquisiteDetails.PerquisiteValue(10) = CheckNumericValue(txtValueofPerquisite11.Text)

            SumOnForm()
        End If
    End Sub
    ''' <summary>
    ''' The cost and hire guard for row 11 refuses a typed digit from 1 to 9 when the other box
    ''' already holds a positive value.
    ''' </summary>
    Private Sub txtCostofCar11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCostofCar11.KeyPress, txtHireCharges11.KeyPress

        If (sender.name.ToString.Contains("txtCostofCar")) Then
            If CheckNumericValue(Val(txtHireCharges11.Text)) > 0 And
                CheckNumericValue(Val(e.KeyChar)) > 0 Then
                e.Handled = True
                DisplayMessage()
            End If
        ElseIf (sender.name.ToString.Contains("txtHireCharges")) Then
            If CheckNumericValue(Val(e.KeyChar)) > 0 And
                CheckNumericValue(Val(txtCostofCar11.Text)) > 0 Then
                e.Handled = True
                DisplayMessage()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Row 12 follows the same steps as row 9, with every stored value going to slot 11.
    ''' </summary>
    Private Sub txtCostofCar12_TextChanged(sender As Object, e As EventArgs) Handles _
        txtCostofCar12.TextChanged, txtValueofPerquisite12.TextChanged,
        txtAmountRecovered12.TextChanged, txtRunAndMaintain12.TextChanged,
        txtSalaryofDriver12.TextChanged, txtHireCharges12.TextChanged,
        txtWearTear12.TextChanged, txtOfficialExpenditure12.TextChanged, txtExpendiure12.TextChanged
        If (IsFormLoaded) Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            ' Slot 11 is cleared first, so empty cost and hire boxes leave it at 0.
            CarInfoPerquisiteDetails.CostOfCarOrHireCharges(11) = 0

            If (CheckNumericValue(txtHireCharges12.Text) > 0) Then
                CarInfoPerquisiteDetails.IsHiredApplicable(11) = True
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(11) = CheckNumericValue(txtHireCharges12.Text)
            ElseIf (CheckNumericValue(txtCostofCar12.Text) > 0) Then
                CarInfoPerquisiteDetails.IsHiredApplicable(11) = False
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(11) = CheckNumericValue(txtCostofCar12.Text)
            End If

            CarInfoPerquisiteDetails.DriverSalary(11) = CheckNumericValue(txtSalaryofDriver12.Text)
            CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(11) = CheckNumericValue(txtRunAndMaintain12.Text)
            CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(11) = CheckNumericValue(txtAmountRecovered12.Text)
            CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(11) = CheckNumericValue(txtExpendiure12.Text)
            CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(11) = CheckNumericValue(txtOfficialExpenditure12.Text)

            Dim Result As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' The arguments come in the same order as in the other rows, ending with the row 12
            ' capacity radios and driver check box.
            Result = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(SelectionCombination,
                CheckNumericValue(txtCostofCar12.Text),
                CheckNumericValue(txtHireCharges12.Text),
                CheckNumericValue(txtSalaryofDriver12.Text),
                 CheckNumericValue(txtRunAndMaintain12.Text),
                CheckNumericValue(txtAmountRecovered12.Text),
                CheckNumericValue(txtExpendiure12.Text),
                ExceedsRadio12.Checked, DNExceeRadio12.Checked, DriverCheckBox12.Checked)
            txtWearTear12.Text = Result.ExemptedAmount

            txtValueofPerquisite12.Text = Result.TaxableAmount

            CarInfoPerquisiteDetails.WearAndTear(11) = CheckNumericValue(txtWearTear12.Text)
            ' SumOnForm below needs slot 11 already updated so that the totals include row 12.
            CarInfoPerquisiteDetails.PerquisiteValue(11) = CheckNumericValue(txtValueofPerquisite12.Text)

            SumOnForm()
        End If
    End Sub
    ''' <summary>
    ''' The cost and hire guard for row 12 refuses a typed digit from 1 to 9 when the other box
    ''' already holds a positive value.
    ''' </summary>
    Private Sub txtCostofCar12_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCostofCar12.KeyPress, txtHireCharges12.KeyPress
        If (sender.name.ToString.Contains("txtCostofCar")) Then
            If CheckNumericValue(Val(txtHireCharges12.Text)) > 0 And
                CheckNumericValue(Val(e.KeyChar)) > 0 Then
                e.Handled = True
                DisplayMessage()
            End If
        ElseIf (sender.name.ToString.Contains("txtHireCharges")) Then
            If CheckNumericValue(Val(e.KeyChar)) > 0 And
                CheckNumericValue(Val(txtCostofCar12.Text)) > 0 Then
                e.Handled = True
                DisplayMessage()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every KeyPress guard calls this when it refuses a keystroke, and it shows the message with
    ''' sProdName as the caption.
    ''' </summary>
    Public Sub DisplayMessage()
        ShowMessage("Car can be either owned by employer or can be hired by employer.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    ''' <summary>
    ''' Row 1's two capacity radios and its driver check box share this handler, so toggling the
    ''' driver box also recalculates. The enabling step runs even before IsFormLoaded, so control
    ''' states are set during loading too.
    ''' </summary>
    Private Sub DNExceeRadio1_CheckedChanged(sender As Object, e As EventArgs) HAndles DNExceeRadio1.CheckedChanged, ExceedsRadio1.CheckedChanged, DriverCheckBox1.CheckedChanged
        ' The driver check box and the three expense boxes are usable only once one of the
        ' capacity choices is checked. With neither checked, all four are disabled.
        If DNExceeRadio1.Checked = True Or ExceedsRadio1.Checked = True Then
            DriverCheckBox1.Enabled = True
            Call EnableDisableControl(txtExpendiure1, "Enabled")
            Call EnableDisableControl(txtOfficialExpenditure1, "Enabled")
            Call EnableDisableControl(txtAmountRecovered1, "Enabled")
        Else
            DriverCheckBox1.Enabled = False
            Call EnableDisableControl(txtExpendiure1, "Disabled")
            Call EnableDisableControl(txtOfficialExpenditure1, "Disabled")
            Call EnableDisableControl(txtAmountRecovered1, "Disabled")

        End If


        ' After loading, the three choices are stored in slot 0 and row 1 is recalculated.
        If (IsFormLoaded) Then
            CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(0) = DNExceeRadio1.Checked
            CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(0) = ExceedsRadio1.Checked
            CarInfoPerquisiteDetails.IsDriverProvided(0) = DriverCheckBox1.Checked

            Dim Result As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' This handler updates only the three flags in slot 0. It does not touch the cost or
            ' hire, wear-and-tear or perquisite-value slots that the row 9 handler refreshes.
            Result = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(SelectionCombination,
                CheckNumericValue(txtCostofCar1.Text),
                CheckNumericValue(txtHireCharges1.Text),
                CheckNumericValue(txtSalaryofDriver1.Text),
                CheckNumericValue(txtRunAndMaintain1.Text),
                CheckNumericValue(txtAmountRecovered1.Text),
                CheckNumericValue(txtExpendiure1.Text),
                ExceedsRadio1.Checked, DNExceeRadio1.Checked, DriverCheckBox1.Checked)

            ' The same ExemptedAmount is written into both the wear-and-tear and
            ' official-expenditure boxes of row 1, and the taxable amount goes to the
            ' perquisite-value box.
            txtWearTear1.Text = Result.ExemptedAmount

            txtOfficialExpenditure1.Text = Result.ExemptedAmount

            txtValueofPerquisite1.Text = Result.TaxableAmount

            ' Totals are recomputed after the row 1 boxes are rewritten.
            SumOnForm()
        End If
    End Sub

    ''' <summary>
    ''' Row 2 follows the same steps as row 1, storing its flags in slot 1.
    ''' </summary>
    Private Sub DNExceeRadio2_CheckedChanged(sender As Object, e As EventArgs) HAndles DNExceeRadio2.CheckedChanged, ExceedsRadio2.CheckedChanged, DriverCheckBox2.CheckedChanged
        If DNExceeRadio2.Checked = True Or ExceedsRadio2.Checked = True Then
            DriverCheckBox2.Enabled = True
            Call EnableDisableControl(txtExpendiure2, "Enabled")
            Call EnableDisableControl(txtOfficialExpenditure2, "Enabled")
            Call EnableDisableControl(txtAmountRecovered2, "Enabled")
        Else
            DriverCheckBox2.Enabled = False
            Call EnableDisableControl(txtExpendiure2, "Disabled")
            Call EnableDisableControl(txtOfficialExpenditure2, "Disabled")
            Call EnableDisableControl(txtAmountRecovered2, "Disabled")

        End If


        ' While the form is loading, only the enabled states above are applied and the flags are
        ' not stored.
        If (IsFormLoaded) Then
            CarInfoPerquisiteDetails.IsCarCapacityNotMoreThan1Pt6(1) = DNExceeRadio2.Checked
            CarInfoPerquisiteDetails.IsCarCapacityMoreThan1Pt6(1) = ExceedsRadio2.Checked
            CarInfoPerquisiteDetails.IsDriverProvided(1) = DriverCheckBox2.Checked

            Dim Result As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' Row 2's inputs are read straight from its boxes, and the capacity and driver states
            ' are passed as booleans.
            Result = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(SelectionCombination,
                CheckNumericValue(txtCostofCar2.Text),
                CheckNumericValue(txtHireCharges2.Text),
                CheckNumericValue(txtSalaryofDriver2.Text),
                CheckNumericValue(txtRunAndMaintain2.Text),
                CheckNumericValue(txtAmountRecovered2.Text),
                CheckNumericValue(txtExpendiure2.Text),
                ExceedsRadio2.Checked, DNExceeRadio2.Checked, DriverCheckBox2.Checked)
            ' The boxes receive the same values as in row 1, written in a different order: wear
            ' and tear, perquisite value, then official expenditure.
            txtWearTear2.Text = Result.ExemptedAmount
            txtValueofPerquisite2.Text = Result.TaxableAmount
            txtOfficialExpenditure2.Text = Result.ExemptedAmount
            SumOnForm()

        End If
    End Sub

End Class
