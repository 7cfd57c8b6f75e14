' Keeps numbered rows of motor-car perquisite figures in step with the shared
' CarInfoPerquisiteDetails arrays and with the form's column totals. Each row's TextChanged
' handler reduces the edited box to a number, copies the row's inputs into the arrays at index row
' minus one, and asks PerquisiteCalculation for the exempt and taxable amounts. It writes those
' amounts back into the row's wear-and-tear and perquisite-value boxes, then calls SumOnForm to
' refresh the totals. KeyPress handlers stop a row from holding positive amounts in both its
' cost-of-car and hire-charges boxes. The TextChanged handlers do nothing until IsFormLoaded is
' True.
Imports DataAccessLayer.ClsSalaryCalculation.Perquisites
Imports System.Text.RegularExpressions

Partial Public Class frmMotarCarInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Recomputes all nine column totals from the twelve numbered boxes in each column, passing
    ''' every box through CheckNumericValue before adding. It reads only the text boxes, not
    ''' CarInfoPerquisiteDetails, so a total matches whatever the boxes show at the moment it is
    ''' called.
    ''' </summary>
    Public Sub SumOnForm()
        ' Each total is rebuilt from scratch on every call. Nothing accumulates, so calling it
        ' repeatedly, as the nested TextChanged passes do, gives the same result.
        txtCostofCarTotal.Text = CheckNumericValue(txtCostofCar1.Text) + CheckNumericValue(txtCostofCar2.Text) + CheckNumericValue(txtCostofCar3.Text) + CheckNumericValue(txtCostofCar4.Text) + CheckNumericValue(txtCostofCar5.Text) + CheckNumericValue(txtCostofCar6.Text) + CheckNumericValue(txtCostofCar7.Text) + CheckNumericValue(txtCostofCar8.Text) + CheckNumericValue(txtCostofCar9.Text) + CheckNumericValue(txtCostofCar10.Text) + CheckNumericValue(txtCostofCar11.Text) + CheckNumericValue(txtCostofCar12.Text)
        txtWearTearTotal.Text = CheckNumericValue(txtWearTear1.Text) + CheckNumericValue(txtWearTear2.Text) + CheckNumericValue(txtWearTear3.Text) + CheckNumericValue(txtWearTear4.Text) + CheckNumericValue(txtWearTear5.Text) + CheckNumericValue(txtWearTear6.Text) + CheckNumericValue(txtWearTear7.Text) + CheckNumericValue(txtWearTear8.Text) + CheckNumericValue(txtWearTear9.Text) + CheckNumericValue(txtWearTear10.Text) + CheckNumericValue(txtWearTear11.Text) + CheckNumericValue(txtWearTear12.Text)
        txtHireChargesTotal.Text = CheckNumericValue(txtHireCharges1.Text) + CheckNumericValue(txtHireCharges2.Text) + CheckNumericValue(txtHireCharges3.Text) + CheckNumericValue(txtHireCharges4.Text) + CheckNumericValue(txtHireCharges5.Text) + CheckNumericValue(txtHireCharges6.Text) + CheckNumericValue(txtHireCharges7.Text) + CheckNumericValue(txtHireCharges8.Text) + CheckNumericValue(txtHireCharges9.Text) + CheckNumericValue(txtHireCharges10.Text) + CheckNumericValue(txtHireCharges11.Text) + CheckNumericValue(txtHireCharges12.Text)
        txtsalaryofDriverTotal.Text = CheckNumericValue(txtSalaryofDriver1.Text) + CheckNumericValue(txtSalaryofDriver2.Text) + CheckNumericValue(txtSalaryofDriver3.Text) + CheckNumericValue(txtSalaryofDriver4.Text) + CheckNumericValue(txtSalaryofDriver5.Text) + CheckNumericValue(txtSalaryofDriver6.Text) + CheckNumericValue(txtSalaryofDriver7.Text) + CheckNumericValue(txtSalaryofDriver8.Text) + CheckNumericValue(txtSalaryofDriver9.Text) + CheckNumericValue(txtSalaryofDriver10.Text) + CheckNumericValue(txtSalaryofDriver11.Text) + CheckNumericValue(txtSalaryofDriver12.Text)
        txtRunandMaintainTotal.Text = CheckNumericValue(txtRunAndMaintain1.Text) + CheckNumericValue(txtRunAndMaintain2.Text) + CheckNumericValue(txtRunAndMaintain3.Text) + CheckNumericValue(txtRunAndMaintain4.Text) + CheckNumericValue(txtRunAndMaintain5.Text) + CheckNumericValue(txtRunAndMaintain6.Text) + CheckNumericValue(txtRunAndMaintain7.Text) + CheckNumericValue(txtRunAndMaintain8.Text) + CheckNumericValue(txtRunAndMaintain9.Text) + CheckNumericValue(txtRunAndMaintain10.Text) + CheckNumericValue(txtRunAndMaintain11.Text) + CheckNumericValue(txtRunAndMaintain12.Text)
        txtAmountRecoveredTotal.Text = CheckNumericValue(txtAmountRecovered1.Text) + CheckNumericValue(txtAmountRecovered2.Text) + CheckNumericValue(txtAmountRecovered3.Text) + CheckNumericValue(txtAmountRecovered4.Text) + CheckNumericValue(txtAmountRecovered5.Text) + CheckNumericValue(txtAmountRecovered6.Text) + CheckNumericValue(txtAmountRecovered7.Text) + CheckNumericValue(txtAmountRecovered8.Text) + CheckNumericValue(txtAmountRecovered9.Text) + CheckNumericValue(txtAmountRecovered10.Text) + CheckNumericValue(txtAmountRecovered11.Text) + CheckNumericValue(txtAmountRecovered12.Text)
        txtValueofPerquisiteTotal.Text = CheckNumericValue(txtValueofPerquisite1.Text) + CheckNumericValue(txtValueofPerquisite2.Text) + CheckNumericValue(txtValueofPerquisite3.Text) + CheckNumericValue(txtValueofPerquisite4.Text) + CheckNumericValue(txtValueofPerquisite5.Text) + CheckNumericValue(txtValueofPerquisite6.Text) + CheckNumericValue(txtValueofPerquisite7.Text) + CheckNumericValue(txtValueofPerquisite8.Text) + CheckNumericValue(txtValueofPerquisite9.Text) + CheckNumericValue(txtValueofPerquisite10.Text) + CheckNumericValue(txtValueofPerquisite11.Text) + CheckNumericValue(txtValueofPerquisite12.Text)
        txtExpendiureTotal.Text = CheckNumericValue(txtExpendiure1.Text) + CheckNumericValue(txtExpendiure2.Text) + CheckNumericValue(txtExpendiure3.Text) + CheckNumericValue(txtExpendiure4.Text) + CheckNumericValue(txtExpendiure5.Text) + CheckNumericValue(txtExpendiure6.Text) + CheckNumericValue(txtExpendiure7.Text) + CheckNumericValue(txtExpendiure8.Text) + CheckNumericValue(txtExpendiure9.Text) + CheckNumericValue(txtExpendiure10.Text) + CheckNumericValue(txtExpendiure11.Text) + CheckNumericValue(txtExpendiure12.Text)
        txtOfficialExpenditureTotal.Text = CheckNumericValue(txtOfficialExpenditure1.Text) + CheckNumericValue(txtOfficialExpenditure2.Text) + CheckNumericValue(txtOfficialExpenditure3.Text) + CheckNumericValue(txtOfficialExpenditure4.Text) + CheckNumericValue(txtOfficialExpenditure5.Text) + CheckNumericValue(txtOfficialExpenditure6.Text) + CheckNumericValue(txtOfficialExpenditure7.Text) + CheckNumericValue(txtOfficialExpenditure8.Text) + CheckNumericValue(txtOfficialExpenditure9.Text) + CheckNumericValue(txtOfficialExpenditure10.Text) + CheckNumericValue(txtOfficialExpenditure11.Text) + CheckNumericValue(txtOfficialExpenditure12.Text)
    End Sub

    ''' <summary>
    ''' Row 1 keeps cost of car and hire charges mutually exclusive. A keystroke into one box is
    ''' refused when the other box in the same row already holds a positive value.
    ''' </summary>
    Private Sub txtCostofCar1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHireCharges1.KeyPress, txtCostofCar1.KeyPress
        ' The sender is identified by a substring of its control name through late binding, so
        ' renaming either box breaks this branch.
        If sender.name.ToString.Contains("txtCostofCar") Then
            ' Val of a typed character is positive only for the digits 1 to 9. Zero, the decimal
            ' point and backspace give 0 and still get through. For example, with hire charges at
            ' 5000, typing "7" into cost of car is blocked and a message is shown, while backspace
            ' is allowed so the box can still be cleared.
            If CheckNumericValue(Val(txtHireCharges1.Text)) > 0 And CheckNumericValue(Val(e.KeyChar)) > 0 Then
                e.Handled = True
                DisplayMessage()
            End If
        ElseIf sender.name.ToString.Contains("txtHireCharges") Then
            ' This is the mirror case: a positive digit typed into hire charges is dropped while
            ' this row's cost of car is positive.
            If CheckNumericValue(Val(e.KeyChar)) > 0 And CheckNumericValue(Val(txtCostofCar1.Text)) > 0 Then
                e.Handled = True
                DisplayMessage()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Row 2 is handled through array index 1. Any of the row's nine boxes triggers a full
    ''' recalculation of the row, and this includes the two output boxes this handler writes itself.
    ''' </summary>
    Private Sub txtCostofCar2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExpendiure2.TextChanged, txtAmountRecovered2.TextChanged, txtOfficialExpenditure2.TextChanged, txtHireCharges2.TextChanged, txtWearTear2.TextChanged, txtRunAndMaintain2.TextChanged, txtSalaryofDriver2.TextChanged, txtValueofPerquisite2.TextChanged, txtCostofCar2.TextChanged
        ' The guard keeps the handler from running while the boxes are being filled during form
        ' load.
        If IsFormLoaded = True Then
            ' Removes lowercase letters and every non-word character but the decimal point, including the
            ' comma and minus sign. For example, "1,250.50" becomes "1250.50" and "-500" becomes
            ' "500".
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' The combined amount is cleared first so that, when both cost of car and hire charges
            ' are zero, the array does not keep an earlier row value. IsHiredApplicable is left as
            ' it was in that case.
            CarInfoPerquisiteDetails.CostOfCarOrHireCharges(1) = 0
            ' Hire charges take precedence. With hire 5000 and cost 0, IsHiredApplicable becomes
            ' True and the combined amount becomes 5000. With hire 0 and cost 800000, the flag
            ' becomes False and the amount becomes 800000.
            If CheckNumericValue(txtHireCharges2.Text) > 0 Then
                CarInfoPerquisiteDetails.IsHiredApplicable(1) = True
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(1) = CheckNumericValue(txtHireCharges2.Text)
            ElseIf CheckNumericValue(txtCostofCar2.Text) > 0 Then
                CarInfoPerquisiteDetails.IsHiredApplicable(1) = False
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(1) = CheckNumericValue(txtCostofCar2.Text)

            End If
            ' The remaining inputs are copied as they stand, with blank or non-numeric text passed
            ' through CheckNumericValue.
            CarInfoPerquisiteDetails.DriverSalary(1) = CheckNumericValue(txtSalaryofDriver2.Text)
            CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(1) = CheckNumericValue(txtRunAndMaintain2.Text)
            CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(1) = CheckNumericValue(txtAmountRecovered2.Text)
            CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(1) = CheckNumericValue(txtExpendiure2.Text)
            ' Official-purpose expenditure is stored here but is not among the values passed to
            ' the calculation below.
            CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(1) = CheckNumericValue(txtOfficialExpenditure2.Text)
            Dim objperq As PerquisiteResults
            objperq = New PerquisiteResults
            ' The result depends on the row's own amounts, the shared SelectionCombination and
            ' this row's radio buttons and driver check box. Changing only a radio button or the
            ' check box does not raise TextChanged, so this handler does not recalculate for that
            ' alone.
            objperq = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(SelectionCombination, CheckNumericValue(txtCostofCar2.Text), CheckNumericValue(txtHireCharges2.Text), CheckNumericValue(txtSalaryofDriver2.Text), CheckNumericValue(txtRunAndMaintain2.Text), CheckNumericValue(txtAmountRecovered2.Text), CheckNumericValue(txtExpendiure2.Text), ExceedsRadio2.Checked, DNExceeRadio2.Checked, DriverCheckBox2.Checked)
            ' Assigning the exempt and taxable amounts raises TextChanged again whenever the text
            ' differs, which re-enters this handler. The nested pass reads the same inputs and so
            ' computes the same values.
            txtWearTear2.Text = objperq.ExemptedAmount
            txtValueofPerquisite2.Text = objperq.TaxableAmount
            ' These values are read back from the boxes after assignment, so the arrays hold what
            ' the user sees rather than the raw result object.
            CarInfoPerquisiteDetails.WearAndTear(1) = CheckNumericValue(txtWearTear2.Text)
            CarInfoPerquisiteDetails.PerquisiteValue(1) = CheckNumericValue(txtValueofPerquisite2.Text)
            ' The totals are refreshed last, after both output boxes have been updated.
            SumOnForm()
        End If
    End Sub

    ''' <summary>
    ''' Applies the same mutual-exclusion rule as row 1, but against the row-2 boxes.
    ''' </summary>
    Private Sub txtCostofCar2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHireCharges2.KeyPress, txtCostofCar2.KeyPress
        If sender.name.ToString.Contains("txtCostofCar") Then
            If CheckNumericValue(Val(txtHireCharges2.Text)) > 0 And CheckNumericValue(Val(e.KeyChar)) > 0 Then
                e.Handled = True
                DisplayMessage()
            End If
        ElseIf sender.name.ToString.Contains("txtHireCharges") Then
            If CheckNumericValue(Val(e.KeyChar)) > 0 And CheckNumericValue(Val(txtCostofCar2.Text)) > 0 Then
                e.Handled = True
                DisplayMessage()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Row 3 follows the same sequence as row 2 but uses array index 2. An edit here leaves the
    ''' other rows' array entries untouched.
    ''' </summary>
    Private Sub txtCostofCar3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExpendiure3.TextChanged, txtAmountRecovered3.TextChanged, txtOfficialExpenditure3.TextChanged, txtHireCharges3.TextChanged, txtWearTear3.TextChanged, txtRunAndMaintain3.TextChanged, txtSalaryofDriver3.TextChanged, txtValueofPerquisite3.TextChanged, txtCostofCar3.TextChanged
        If IsFormLoaded = True Then
            ' Uses the same lowercase and non-word stripping described for row 2. Setting
            ' sender.Text raises TextChanged once more, and the cleaned text then passes straight
            ' through.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Clears the combined amount before the hire-over-cost choice below, so a row whose
            ' two amounts are both zero ends with 0.
            CarInfoPerquisiteDetails.CostOfCarOrHireCharges(2) = 0
            If CheckNumericValue(txtHireCharges3.Text) > 0 Then
                CarInfoPerquisiteDetails.IsHiredApplicable(2) = True
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(2) = CheckNumericValue(txtHireCharges3.Text)
            ElseIf CheckNumericValue(txtCostofCar3.Text) > 0 Then
                CarInfoPerquisiteDetails.IsHiredApplicable(2) = False
                CarInfoPerquisiteDetails.CostOfCarOrHireCharges(2) = CheckNumericValue(txtCostofCar3.Text)

            End If
            CarInfoPerquisiteDetails.DriverSalary(2) = CheckNumericValue(txtSalaryofDriver3.Text)
            CarInfoPerquisiteDetails.RunningOrMaintenanceCostByEmployer(2) = CheckNumericValue(txtRunAndMaintain3.Text)
            CarInfoPerquisiteDetails.AmountRecoveredFromEmployee(2) = CheckNumericValue(txtAmountRecovered3.Text)
            CarInfoPerquisiteDetails.ExpenditureIncurredByEmployer(2) = CheckNumericValue(txtExpendiure3.Text)
            CarInfoPerquisiteDetails.ExpenditureForOfficialPurpose(2) = CheckNumericValue(txtOfficialExpenditure3.Text)
            Dim objperq As PerquisiteResults
            objperq = New PerquisiteResults
            ' The calculation uses row 3's own radio buttons and driver check box together with
            ' the form-wide SelectionCombination.
            objperq = PerquisiteCalculation.CalculateMotorCarWithSelectionOption(SelectionCombination, CheckNumericValue(txtCostofCar3.Text), CheckNumericValue(txtHireCharges3.Text), CheckNumericValue(txtSalaryofDriver3.Text), CheckNumericValue(txtRunAndMaintain3.Text), CheckNumericValue(txtAmountRecovered3.Text), CheckNumericValue(txtExpendiure3.Text), ExceedsRadio3.Checked, DNExceeRadio3.Checked, DriverCheckBox3.Checked)
            txtWearTear3.Text = objperq.ExemptedAmount
            txtValueofPerquisite3.Text = objperq.TaxableAmount
            CarInfoPerquisiteDetails.WearAndTear(2) = CheckNumericValue(txtWearTear3.Text)
            CarInfoPerquisiteDetails.PerquisiteValue(2) = CheckNumericValue(txtValueofPerquisite3.Text)
            SumOnForm()
        End If
    End Sub

    ''' <summary>
    ''' Row 3 applies the same keystroke rule as rows 1 and 2, so a row cannot hold positive amounts
    ''' in both cost of car and hire charges.
    ''' </summary>
    Private Sub txtCostofCar3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHireCharges3.KeyPress, txtCostofCar3.KeyPress
        If sender.name.ToString.Contains("txtCostofCar") Then
            If CheckNumericValue(Val(txtHireCharges3.Text)) > 0 And CheckNumericValue(Val(e.KeyChar)) > 0 Then
                e.Handled = True
                DisplayMessage()
            End If
        ElseIf sender.name.ToString.Contains("txtHireCharges") Then
            ' Only positive digits are refused here, so a user can still type zeros or delete
            ' characters in the hire-charges box.
            If CheckNumericValue(Val(e.KeyChar)) > 0 And CheckNumericValue(Val(txtCostofCar3.Text)) > 0 Then
                e.Handled = True
                DisplayMessage()
            End If
        End If

    End Sub

End Class
