' Keeps rows four to eight of the motor car perquisite form in step with the shared
' CarInfoPerquisiteDetails arrays, with row n writing array slot n-1. Each row has one TextChanged
' handler for all nine of its boxes. That handler cleans the edited text, copies the row's inputs
' into the arrays and calls PerquisiteCalculation.CalculateMotorCarWithSelectionOption, using the
' form-wide SelectionCombination and the row's own radio buttons and driver check box. It then
' shows the exempted and taxable amounts, stores them back into the arrays and calls SumOnForm. A
' paired KeyPress handler stops cost of car and hire charges from both holding positive values,
' and none of the TextChanged work runs until IsFormLoaded is true.
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Partial Public Class frmMotarCarInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm
#Region "Events on Text Change & KeyPress"

#Region "4th Row"

    ''' <summary>
    ''' Handles every input box of the fourth row plus its two result boxes, so any edit, and each
    ''' write of a result, recomputes the whole row into slot 3 of the arrays.
    ''' </summary>
    Private Sub txtCostofCar4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHireCharges4.TextChanged, txtRunAndMaintain4.TextChanged, txtSalaryofDriver4.TextChanged, txtAmountRecovered4.TextChanged, txtCostofCar4.TextChanged, txtOfficialExpenditure4.TextChanged, txtExpendiure4.TextChanged, txtWearTear4.TextChanged, txtValueofPerquisite4.TextChanged
        ' Until the form reports itself loaded this does nothing, so text placed in the boxes
        ' before then is neither cleaned nor copied into the arrays and triggers no calculation.
        If IsFormLoaded Then
            ' Removes lowercase letters and every run of non-word characters but the point before
            ' CheckNumericValue, so "1,200 rs" becomes "1200". Writing the cleaned text back
            ' raises TextChanged on the same box again, and that second pass finds nothing left to
            ' remove.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Cleared first so that when both cost and hire charges are empty or zero the slot
            ' ends at 0 instead of keeping an earlier amount; IsHiredApplicable is not cleared and
            ' keeps whatever it last held in that case.
            CarInfoPerquisiteDetails.CostOfCarOrHireCharges(3) = 0
            ' Hire charges take precedence: with hire charges 12000 and cost 0, slot 3 is marked
            ' hired with 12000; with hire charges 0 and cost 800000, the ElseIf stores 800000 as
            ' not hired. The KeyPress handler below normally stops both from being positive
            ' together.
            If CheckNumericValue(txtHireCharges4.Text) > 0 Then
                CarInfoPerquisiteDetails.IsHiredApplicable(3) = True
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(3) = CheckNumericValue(txtHireCharges4.Text)
            ElseIf CheckNumericValue(txtCostofCar4.Text) > 0 Then
                CarInfoPerquisiteDetails.IsHiredApplicable(3) = False
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(3) = CheckNumericValue(txtCostofCar4.Text)
            End If
            ' The remaining inputs are copied as they stand, zeros included, so these array slots
            ' always match the row after each edit.
            CarInfoPerquisiteDetails.DriverSalary(3) = CheckNumericValue(txtSalaryofDriver4.Text)
            CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(3) = CheckNumericValue(txtRunAndMaintain4.Text)
            CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(3) = CheckNumericValue(txtAmountRecovered4.Text)
            CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(3) = CheckNumericValue(txtExpendiure4.Text)
            ' The official-purpose expenditure is kept in the arrays but is not one of the
            ' arguments passed to the calculation below.
            CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(3) = CheckNumericValue(txtOfficialExpenditure4.Text)

            ' The new instance is replaced straight away by the object the calculation returns.
            Dim PerquisiteResults As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' Amounts are read again from the boxes rather than from the arrays, so cost and hire
            ' charges are passed separately even though only one of them reached
            ' CostOfCarOrHireCharges; ExceedsRadio4, DNExceeRadio4 and DriverCheckBox4 give this
            ' row's options, while SelectionCombination is shared by every row.
            PerquisiteResults = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(SelectionCombination, CheckNumericValue(txtCostofCar4.Text), CheckNumericValue(txtHireCharges4.Text), CheckNumericValue(txtSalaryofDriver4.Text), CheckNumericValue(txtRunAndMaintain4.Text),
                                                                                            CheckNumericValue(txtAmountRecovered4.Text), CheckNumericValue(txtExpendiure4.Text), ExceedsRadio4.Checked, DNExceeRadio4.Checked, DriverCheckBox4.Checked)
            ' Both result boxes are in this handler's Handles list, so each assignment raises
            ' TextChanged and runs the handler again; the nested pass reads the same inputs and so
            ' produces the same results.
            txtWearTear4.Text = PerquisiteResults.ExemptedAmount
            txtValueofPerquisite4.Text = PerquisiteResults.TaxableAmount
            ' Stored from the box text after display rather than straight from PerquisiteResults,
            ' so the arrays hold what CheckNumericValue reads from the shown text.
            CarInfoPerquisiteDetails.WearAndTear(3) = CheckNumericValue(txtWearTear4.Text)
            CarInfoPerquisiteDetails.PerquisiteValue(3) = CheckNumericValue(txtValueofPerquisite4.Text)
            ' Called last, once this row's arrays and result boxes hold the new values.
            SumOnForm()
        End If
    End Sub

    ''' <summary>
    ''' Keeps cost of car and hire charges exclusive for the fourth row: a keystroke into one box is
    ''' swallowed and DisplayMessage is shown when the other box already holds a positive value and
    ''' the key is a digit from 1 to 9.
    ''' </summary>
    Private Sub txtCostofCar4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCostofCar4.KeyPress, txtHireCharges4.KeyPress
        ' The sender is told apart by its control name, so this check depends on the names
        ' containing txtCostofCar or txtHireCharges.
        If sender.name.ToString().Contains("txtCostofCar") Then
            ' Val of the key character is above zero only for 1 to 9; with hire charges 5000,
            ' typing 7 into cost of car is blocked, while 0, a point or backspace gives 0 and
            ' passes.
            If CheckNumericValue(Val(txtHireCharges4.Text)) > 0 And CheckNumericValue(Val(e.KeyChar)) > 0 Then
                e.Handled = True : DisplayMessage()
            End If
        ElseIf sender.name.ToString().Contains("txtHireCharges") Then
            ' The same test from the other side: with cost of car 800000, any key from 1 to 9 in
            ' hire charges is refused.
            If CheckNumericValue(Val(e.KeyChar)) > 0 And CheckNumericValue(Val(txtCostofCar4.Text)) > 0 Then
                e.Handled = True : DisplayMessage()
            End If
        End If
    End Sub

#End Region

#Region "5th Row"

    ''' <summary>
    ''' Fifth-row copy of the fourth-row handler, writing slot 4 of the arrays and taking its
    ''' options from ExceedsRadio5, DNExceeRadio5 and DriverCheckBox5.
    ''' </summary>
    Private Sub txtCostofCar5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHireCharges5.TextChanged, txtRunAndMaintain5.TextChanged, txtSalaryofDriver5.TextChanged, txtAmountRecovered5.TextChanged, txtCostofCar5.TextChanged, txtOfficialExpenditure5.TextChanged, txtExpendiure5.TextChanged, txtWearTear5.TextChanged, txtValueofPerquisite5.TextChanged
        ' Same load guard: before the form is loaded, edits here reach neither the arrays nor the
        ' calculation.
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Reset before the choice below, so clearing both cost and hire charges leaves slot 4
            ' at 0 while IsHiredApplicable(4) keeps its earlier value.
            CarInfoPerquisiteDetails.CostOfCarOrHireCharges(4) = 0
            ' Hire charges are checked before cost of car, as in the fourth row.
            If CheckNumericValue(txtHireCharges5.Text) > 0 Then
                CarInfoPerquisiteDetails.IsHiredApplicable(4) = True
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(4) = CheckNumericValue(txtHireCharges5.Text)
            ElseIf CheckNumericValue(txtCostofCar5.Text) > 0 Then
                CarInfoPerquisiteDetails.IsHiredApplicable(4) = False
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(4) = CheckNumericValue(txtCostofCar5.Text)
            End If
            CarInfoPerquisiteDetails.DriverSalary(4) = CheckNumericValue(txtSalaryofDriver5.Text)
            CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(4) = CheckNumericValue(txtRunAndMaintain5.Text)
            CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(4) = CheckNumericValue(txtAmountRecovered5.Text)
            CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(4) = CheckNumericValue(txtExpendiure5.Text)
            ' Official expenditure again goes only to the arrays; the calculation receives cost,
            ' hire charges, driver salary, running cost, the recovered amount and employer
            ' expenditure.
            CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(4) = CheckNumericValue(txtOfficialExpenditure5.Text)

            Dim PerquisiteResults As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            PerquisiteResults = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(SelectionCombination, CheckNumericValue(txtCostofCar5.Text), CheckNumericValue(txtHireCharges5.Text), CheckNumericValue(txtSalaryofDriver5.Text), CheckNumericValue(txtRunAndMaintain5.Text),
                                                                                            CheckNumericValue(txtAmountRecovered5.Text), CheckNumericValue(txtExpendiure5.Text), ExceedsRadio5.Checked, DNExceeRadio5.Checked, DriverCheckBox5.Checked)
            ' Writing the results re-enters this handler through the result boxes' TextChanged,
            ' and the nested pass repeats the same calculation.
            txtWearTear5.Text = PerquisiteResults.ExemptedAmount
            txtValueofPerquisite5.Text = PerquisiteResults.TaxableAmount
            ' Read back through CheckNumericValue from the displayed text, so slot 4 holds what
            ' the boxes show.
            CarInfoPerquisiteDetails.WearAndTear(4) = CheckNumericValue(txtWearTear5.Text)
            CarInfoPerquisiteDetails.PerquisiteValue(4) = CheckNumericValue(txtValueofPerquisite5.Text)
            ' Totals are refreshed only after slot 4 is fully updated.
            SumOnForm()
        End If
    End Sub

    ''' <summary>
    ''' Fifth-row keystroke guard between txtCostofCar5 and txtHireCharges5; only digits 1 to 9 are
    ''' blocked, and only while the other box is positive.
    ''' </summary>
    Private Sub txtCostofCar5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCostofCar5.KeyPress, txtHireCharges5.KeyPress
        If sender.name.ToString().Contains("txtCostofCar") Then
            If CheckNumericValue(Val(txtHireCharges5.Text)) > 0 And CheckNumericValue(Val(e.KeyChar)) > 0 Then
                e.Handled = True : DisplayMessage()
            End If
        ElseIf sender.name.ToString().Contains("txtHireCharges") Then
            If CheckNumericValue(Val(e.KeyChar)) > 0 And CheckNumericValue(Val(txtCostofCar5.Text)) > 0 Then
                e.Handled = True : DisplayMessage()
            End If
        End If
    End Sub

#End Region

#Region "6th Row"

    ''' <summary>
    ''' Sixth-row handler, writing slot 5 of the arrays; the row's options come from ExceedsRadio6,
    ''' DNExceeRadio6 and DriverCheckBox6.
    ''' </summary>
    Private Sub txtCostofCar6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHireCharges6.TextChanged, txtRunAndMaintain6.TextChanged, txtSalaryofDriver6.TextChanged, txtAmountRecovered6.TextChanged, txtCostofCar6.TextChanged, txtOfficialExpenditure6.TextChanged, txtExpendiure6.TextChanged, txtWearTear6.TextChanged, txtValueofPerquisite6.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Zeroed first so that an emptied row does not leave a stale cost or hire amount in
            ' slot 5.
            CarInfoPerquisiteDetails.CostOfCarOrHireCharges(5) = 0
            ' If hire charges are positive they are used and the row is marked hired; only
            ' otherwise is a positive cost of car used.
            If CheckNumericValue(txtHireCharges6.Text) > 0 Then
                CarInfoPerquisiteDetails.IsHiredApplicable(5) = True
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(5) = CheckNumericValue(txtHireCharges6.Text)
            ElseIf CheckNumericValue(txtCostofCar6.Text) > 0 Then
                CarInfoPerquisiteDetails.IsHiredApplicable(5) = False
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(5) = CheckNumericValue(txtCostofCar6.Text)
            End If
            CarInfoPerquisiteDetails.DriverSalary(5) = CheckNumericValue(txtSalaryofDriver6.Text)
            CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(5) = CheckNumericValue(txtRunAndMaintain6.Text)
            CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(5) = CheckNumericValue(txtAmountRecovered6.Text)
            CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(5) = CheckNumericValue(txtExpendiure6.Text)
            CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(5) = CheckNumericValue(txtOfficialExpenditure6.Text)

            Dim PerquisiteResults As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' The calculation works from this row's box values and options together with the
            ' shared SelectionCombination.
            PerquisiteResults = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(SelectionCombination, CheckNumericValue(txtCostofCar6.Text), CheckNumericValue(txtHireCharges6.Text), CheckNumericValue(txtSalaryofDriver6.Text), CheckNumericValue(txtRunAndMaintain6.Text),
                                                                                            CheckNumericValue(txtAmountRecovered6.Text), CheckNumericValue(txtExpendiure6.Text), ExceedsRadio6.Checked, DNExceeRadio6.Checked, DriverCheckBox6.Checked)
            ' These writes raise TextChanged on boxes this handler listens to, so the row is
            ' recomputed once more with the same inputs.
            txtWearTear6.Text = PerquisiteResults.ExemptedAmount
            txtValueofPerquisite6.Text = PerquisiteResults.TaxableAmount
            ' Slot 5 takes the displayed results after they pass through CheckNumericValue.
            CarInfoPerquisiteDetails.WearAndTear(5) = CheckNumericValue(txtWearTear6.Text)
            CarInfoPerquisiteDetails.PerquisiteValue(5) = CheckNumericValue(txtValueofPerquisite6.Text)
            ' Runs after slot 5 and both result boxes are updated.
            SumOnForm()
        End If
    End Sub

    ''' <summary>
    ''' For the sixth row, a digit from 1 to 9 typed into cost of car or hire charges is refused
    ''' while the other box holds a positive value, and DisplayMessage is shown.
    ''' </summary>
    Private Sub txtCostofCar6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCostofCar6.KeyPress, txtHireCharges6.KeyPress
        If sender.name.ToString().Contains("txtCostofCar") Then
            If CheckNumericValue(Val(txtHireCharges6.Text)) > 0 And CheckNumericValue(Val(e.KeyChar)) > 0 Then
                e.Handled = True : DisplayMessage()
            End If
        ElseIf sender.name.ToString().Contains("txtHireCharges") Then
            If CheckNumericValue(Val(e.KeyChar)) > 0 And CheckNumericValue(Val(txtCostofCar6.Text)) > 0 Then
                e.Handled = True : DisplayMessage()
            End If
        End If
    End Sub

#End Region

#Region "7th Row"

    ''' <summary>
    ''' Seventh-row handler, using slot 6 of the arrays and ExceedsRadio7, DNExceeRadio7 and
    ''' DriverCheckBox7 for the row's options.
    ''' </summary>
    Private Sub txtCostofCar7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHireCharges7.TextChanged, txtRunAndMaintain7.TextChanged, txtSalaryofDriver7.TextChanged, txtAmountRecovered7.TextChanged, txtCostofCar7.TextChanged, txtOfficialExpenditure7.TextChanged, txtExpendiure7.TextChanged, txtWearTear7.TextChanged, txtValueofPerquisite7.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Reset so that slot 6 reads 0 when neither cost nor hire charges is positive;
            ' IsHiredApplicable(6) is left as it was.
            CarInfoPerquisiteDetails.CostOfCarOrHireCharges(6) = 0
            ' Example: hire charges 9000 with cost 0 gives IsHiredApplicable(6) True and 9000;
            ' cost 650000 with no hire charges gives False and 650000.
            If CheckNumericValue(txtHireCharges7.Text) > 0 Then
                CarInfoPerquisiteDetails.IsHiredApplicable(6) = True
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(6) = CheckNumericValue(txtHireCharges7.Text)
            ElseIf CheckNumericValue(txtCostofCar7.Text) > 0 Then
                CarInfoPerquisiteDetails.IsHiredApplicable(6) = False
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(6) = CheckNumericValue(txtCostofCar7.Text)
            End If
            CarInfoPerquisiteDetails.DriverSalary(6) = CheckNumericValue(txtSalaryofDriver7.Text)
            CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(6) = CheckNumericValue(txtRunAndMaintain7.Text)
            CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(6) = CheckNumericValue(txtAmountRecovered7.Text)
            CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(6) = CheckNumericValue(txtExpendiure7.Text)
            CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(6) = CheckNumericValue(txtOfficialExpenditure7.Text)

            Dim PerquisiteResults As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' Official expenditure stored above is not among these arguments; the recovered amount
            ' and employer expenditure are.
            PerquisiteResults = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(SelectionCombination, CheckNumericValue(txtCostofCar7.Text), CheckNumericValue(txtHireCharges7.Text), CheckNumericValue(txtSalaryofDriver7.Text), CheckNumericValue(txtRunAndMaintain7.Text),
                                                                                           CheckNumericValue(txtAmountRecovered7.Text), CheckNumericValue(txtExpendiure7.Text), ExceedsRadio7.Checked, DNExceeRadio7.Checked, DriverCheckBox7.Checked)
            ' Each result write raises TextChanged on a handled box, which runs this handler again
            ' with the same inputs.
            txtWearTear7.Text = PerquisiteResults.ExemptedAmount
            txtValueofPerquisite7.Text = PerquisiteResults.TaxableAmount
            CarInfoPerquisiteDetails.WearAndTear(6) = CheckNumericValue(txtWearTear7.Text)
            CarInfoPerquisiteDetails.PerquisiteValue(6) = CheckNumericValue(txtValueofPerquisite7.Text)
            ' Runs last, after slot 6 holds the new wear and tear and perquisite values.
            SumOnForm()
        End If
    End Sub

    ''' <summary>
    ''' Seventh-row exclusivity guard; a zero or non-digit key still reaches the box because Val
    ''' gives 0 for it.
    ''' </summary>
    Private Sub txtCostofCar7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCostofCar7.KeyPress, txtHireCharges7.KeyPress
        If sender.name.ToString().Contains("txtCostofCar") Then
            If CheckNumericValue(Val(txtHireCharges7.Text)) > 0 And CheckNumericValue(Val(e.KeyChar)) > 0 Then
                e.Handled = True : DisplayMessage()
            End If
        ElseIf sender.name.ToString().Contains("txtHireCharges") Then
            If CheckNumericValue(Val(e.KeyChar)) > 0 And CheckNumericValue(Val(txtCostofCar7.Text)) > 0 Then
                e.Handled = True : DisplayMessage()
            End If
        End If
    End Sub

#End Region

#Region "8th Row"

    ''' <summary>
    ''' Eighth-row handler, the last of these rows, writing slot 7 of the arrays with ExceedsRadio8,
    ''' DNExceeRadio8 and DriverCheckBox8 as its options.
    ''' </summary>
    Private Sub txtCostofCar8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHireCharges8.TextChanged, txtRunAndMaintain8.TextChanged, txtSalaryofDriver8.TextChanged, txtAmountRecovered8.TextChanged, txtCostofCar8.TextChanged, txtOfficialExpenditure8.TextChanged, txtExpendiure8.TextChanged, txtWearTear8.TextChanged, txtValueofPerquisite8.TextChanged
        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Cleared before the hire-or-cost choice, so slot 7 drops to 0 when both boxes are
            ' zero.
            CarInfoPerquisiteDetails.CostOfCarOrHireCharges(7) = 0
            ' Hire charges take precedence over cost of car here too.
            If CheckNumericValue(txtHireCharges8.Text) > 0 Then
                CarInfoPerquisiteDetails.IsHiredApplicable(7) = True
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(7) = CheckNumericValue(txtHireCharges8.Text)
            ElseIf CheckNumericValue(txtCostofCar8.Text) > 0 Then
                CarInfoPerquisiteDetails.IsHiredApplicable(7) = False
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(7) = CheckNumericValue(txtCostofCar8.Text)
            End If
            CarInfoPerquisiteDetails.DriverSalary(7) = CheckNumericValue(txtSalaryofDriver8.Text)
            CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(7) = CheckNumericValue(txtRunAndMaintain8.Text)
            CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(7) = CheckNumericValue(txtAmountRecovered8.Text)
            CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(7) = CheckNumericValue(txtExpendiure8.Text)
            CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(7) = CheckNumericValue(txtOfficialExpenditure8.Text)

            Dim PerquisiteResults As New ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' Same calculation call as the other rows, fed from the eighth-row boxes and options.
            PerquisiteResults = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(SelectionCombination, CheckNumericValue(txtCostofCar8.Text), CheckNumericValue(txtHireCharges8.Text), CheckNumericValue(txtSalaryofDriver8.Text), CheckNumericValue(txtRunAndMaintain8.Text),
                                                                                            CheckNumericValue(txtAmountRecovered8.Text), CheckNumericValue(txtExpendiure8.Text), ExceedsRadio8.Checked, DNExceeRadio8.Checked, DriverCheckBox8.Checked)
            ' The result boxes are in the Handles list, so these writes run the handler once more
            ' with the same inputs.
            txtWearTear8.Text = PerquisiteResults.ExemptedAmount
            txtValueofPerquisite8.Text = PerquisiteResults.TaxableAmount
            ' Slot 7 is filled from the shown results read through CheckNumericValue.
            CarInfoPerquisiteDetails.WearAndTear(7) = CheckNumericValue(txtWearTear8.Text)
            CarInfoPerquisiteDetails.PerquisiteValue(7) = CheckNumericValue(txtValueofPerquisite8.Text)
            ' Refreshes the form only after slot 7 is complete.
            SumOnForm()
        End If
    End Sub

    ''' <summary>
    ''' Eighth-row guard: with hire charges 3000, typing 5 into txtCostofCar8 is swallowed and
    ''' DisplayMessage is shown, and the reverse holds for txtHireCharges8.
    ''' </summary>
    Private Sub txtCostofCar8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCostofCar8.KeyPress, txtHireCharges8.KeyPress
        If sender.name.ToString().Contains("txtCostofCar") Then
            If CheckNumericValue(Val(txtHireCharges8.Text)) > 0 And CheckNumericValue(Val(e.KeyChar)) > 0 Then
                e.Handled = True : DisplayMessage()
            End If
        ElseIf sender.name.ToString().Contains("txtHireCharges") Then
            If CheckNumericValue(Val(e.KeyChar)) > 0 And CheckNumericValue(Val(txtCostofCar8.Text)) > 0 Then
                e.Handled = True : DisplayMessage()
            End If
        End If
    End Sub

#End Region

#End Region

End Class
