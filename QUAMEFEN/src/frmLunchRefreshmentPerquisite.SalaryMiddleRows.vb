' Keeps rows 11 to 20 of the form's lunch and refreshment perquisite grid in step with the shared
' LunchRefreshmentPerquisiteDetails arrays, with one TextChanged handler per row. Each handler
' serves three boxes in its row: the employer amount, the recovered amount and the name. It cleans
' numeric input, then copies the row's four inputs into the arrays at the slot equal to the row
' number minus one. It then works out the row's perquisite value into the txtTP box, stores that
' value back, clears the computed flag and calls EducationPerquisiteSumFunc. None of this runs
' until IsFormLoaded is True. The steps must stay in this order because the stored value is read
' from txtTP after it is written, and the sum call comes last.
Partial Class frmLunchRefreshmentPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Serves row 11, whose values live in slot 10 of each array, and rows 11 to 20 in this file
    ''' map to slots 10 to 19. The sender is typed Object, so .name and .Text are bound at run time.
    ''' The list ddFacilityProvided11 is not in the Handles clause, so its current choice is only
    ''' picked up when one of the three boxes changes.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(sender As Object, e As EventArgs) Handles txtSalary11.TextChanged, txtAmoRec11.TextChanged, NOP11.TextChanged
        ' While IsFormLoaded is not True, the handler does nothing at all. Text set before that
        ' point is neither cleaned nor copied into the arrays, and no sum is run.
        If IsFormLoaded = True Then
            ' The name box holds free text and is never cleaned; only the two amount boxes are.
            ' The And operator evaluates both Contains calls.
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' Removes lowercase letters and every non-word character but the point, so "1,250" becomes
                ' "1250" and a minus sign is dropped. Writing Text here raises TextChanged again
                ' and re-enters this handler, and the nested pass sees text that is already clean.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Every box in the row is read afresh, not just the sender, so whichever box fired,
            ' the slot ends up matching the whole row. Empty amount text goes through
            ' CheckNumericValue like any other text.
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(10) = CheckNumericValue(txtSalary11.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(10) = NOP11.Text
            ' The raw list position is stored as the type id. With nothing selected the position
            ' is -1, and the row falls to the else branch below.
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(10) = ddFacilityProvided11.SelectedIndex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10) = CheckNumericValue(txtAmoRec11.Text)
            ' Only list positions 3 and 4 yield a value. For example, at position 3 with 2200
            ' spent and 500 recovered, txtTP11 shows 1700. At any other position, such as 0 or 2,
            ' the value is 0 whatever the amounts are.
            If ddFacilityProvided11.SelectedIndex = 3 Or ddFacilityProvided11.SelectedIndex = 4 Then
                'Meal Coupons and Voucher,Fuel Coupons/Reimbursement
                txtTP11.Text = NonNegativeValue(CheckNumericValue(txtSalary11.Text) - CheckNumericValue(txtAmoRec11.Text))
            Else
                'All Other Facility
                txtTP11.Text = 0
            End If
            ' The stored value is parsed back from the text just written, so the array and the
            ' display agree. txtTP11 is not in any Handles clause here, so writing it does not
            ' re-enter this handler.
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(10) = CheckNumericValue(txtTP11.Text)
            ' Every edit to the row clears this slot's computed flag, whichever of the three boxes
            ' changed.
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = False
            ' This call comes only after all five slot fields are updated, so anything it reads
            ' from the arrays already sees this row's new values.
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 12 writes slot 11 and follows the same steps as row 11, reading only its own row's
    ''' controls.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(sender As Object, e As EventArgs) Handles txtSalary12.TextChanged, txtAmoRec12.TextChanged, NOP12.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' The regex test runs even when IsNumeric passes, so lowercase letters are always
                ' stripped: "1e3" leaves "13" and "12ab" leaves "12". Uppercase letters and
                ' underscores count as word characters and survive, so "12AB" reaches
                ' CheckNumericValue unchanged.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(11) = CheckNumericValue(txtSalary12.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(11) = NOP12.Text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(11) = ddFacilityProvided12.SelectedIndex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11) = CheckNumericValue(txtAmoRec12.Text)
            ' When recovery exceeds spending, for example position 4 with 800 spent and 1000
            ' recovered, the difference is -200. NonNegativeValue's result for that difference is
            ' what is displayed and then stored.
            If ddFacilityProvided12.SelectedIndex = 3 Or ddFacilityProvided12.SelectedIndex = 4 Then
                'Meal Coupons and Voucher,Fuel Coupons/Reimbursement
                txtTP12.Text = NonNegativeValue(CheckNumericValue(txtSalary12.Text) - CheckNumericValue(txtAmoRec12.Text))
            Else
                'All Other Facility
                txtTP12.Text = 0
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(11) = CheckNumericValue(txtTP12.Text)
            ' The flag is cleared even when only the name box changed and no amount moved.
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = False
            ' If the cleaning step rewrote the box, the nested handler pass has already stored the
            ' row and called this sum. The outer pass then writes the same values and calls it
            ' again, so the sum runs twice for one edit.
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 13 writes slot 12. Its Handles clause lists the events in a different order from rows 11
    ''' and 12, which does not change behaviour.
    ''' </summary>
    Private Sub txtSalary13_TextChanged(sender As Object, e As EventArgs) Handles txtSalary13.TextChanged, NOP13.TextChanged, txtAmoRec13.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(12) = CheckNumericValue(txtSalary13.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(12) = NOP13.Text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(12) = ddFacilityProvided13.SelectedIndex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(12) = CheckNumericValue(txtAmoRec13.Text)
            ' The branch compares list positions, not item text, so reordering the items in
            ' ddFacilityProvided13 changes which facilities produce a value.
            If ddFacilityProvided13.SelectedIndex = 3 Or ddFacilityProvided13.SelectedIndex = 4 Then
                'Meal Coupons and Voucher,Fuel Coupons/Reimbursement
                txtTP13.Text = NonNegativeValue(CheckNumericValue(txtSalary13.Text) - CheckNumericValue(txtAmoRec13.Text))
            Else
                'All Other Facility
                txtTP13.Text = 0
            End If
            ' Slot 12 receives the parsed text of txtTP13, so it holds 0 whenever the else branch
            ' ran.
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(12) = CheckNumericValue(txtTP13.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = False
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 14 writes slot 13.
    ''' </summary>
    Private Sub txtSalary14_TextChanged(sender As Object, e As EventArgs) Handles txtSalary14.TextChanged, NOP14.TextChanged, txtAmoRec14.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(13) = CheckNumericValue(txtSalary14.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(13) = NOP14.Text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(13) = ddFacilityProvided14.SelectedIndex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(13) = CheckNumericValue(txtAmoRec14.Text)
            ' At position 3 with 1500 spent and 1500 recovered, the difference is 0, so the row
            ' shows the same value as a facility outside positions 3 and 4.
            If ddFacilityProvided14.SelectedIndex = 3 Or ddFacilityProvided14.SelectedIndex = 4 Then
                'Meal Coupons and Voucher,Fuel Coupons/Reimbursement
                txtTP14.Text = NonNegativeValue(CheckNumericValue(txtSalary14.Text) - CheckNumericValue(txtAmoRec14.Text))
            Else
                'All Other Facility
                txtTP14.Text = 0
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(13) = CheckNumericValue(txtTP14.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = False
            ' The sum runs after every keystroke in any of the row's three boxes.
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 15 writes slot 14.
    ''' </summary>
    Private Sub txtSalary15_TextChanged(sender As Object, e As EventArgs) Handles txtSalary15.TextChanged, NOP15.TextChanged, txtAmoRec15.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(14) = CheckNumericValue(txtSalary15.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(14) = NOP15.Text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(14) = ddFacilityProvided15.SelectedIndex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(14) = CheckNumericValue(txtAmoRec15.Text)
            ' At position 4 with 1200 spent and 300 recovered, 900 is passed to NonNegativeValue
            ' and its result is shown in txtTP15.
            If ddFacilityProvided15.SelectedIndex = 3 Or ddFacilityProvided15.SelectedIndex = 4 Then
                'Meal Coupons and Voucher,Fuel Coupons/Reimbursement
                txtTP15.Text = NonNegativeValue(CheckNumericValue(txtSalary15.Text) - CheckNumericValue(txtAmoRec15.Text))
            Else
                'All Other Facility
                txtTP15.Text = 0
            End If
            ' Slot 14's value always follows txtTP15, never the amounts directly.
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(14) = CheckNumericValue(txtTP15.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = False
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 16 writes slot 15.
    ''' </summary>
    Private Sub txtSalary16_TextChanged(sender As Object, e As EventArgs) Handles txtSalary16.TextChanged, NOP16.TextChanged, txtAmoRec16.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(15) = CheckNumericValue(txtSalary16.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(15) = NOP16.Text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(15) = ddFacilityProvided16.SelectedIndex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(15) = CheckNumericValue(txtAmoRec16.Text)
            ' At position 2 with 5000 spent, the else branch writes 0, and the amounts are still
            ' stored in their own slots above.
            If ddFacilityProvided16.SelectedIndex = 3 Or ddFacilityProvided16.SelectedIndex = 4 Then
                'Meal Coupons and Voucher,Fuel Coupons/Reimbursement
                txtTP16.Text = NonNegativeValue(CheckNumericValue(txtSalary16.Text) - CheckNumericValue(txtAmoRec16.Text))
            Else
                'All Other Facility
                txtTP16.Text = 0
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(15) = CheckNumericValue(txtTP16.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = False
            ' The sum is called last, after slot 15 is complete.
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 17 writes slot 16.
    ''' </summary>
    Private Sub txtSalary17_TextChanged(sender As Object, e As EventArgs) Handles txtSalary17.TextChanged, NOP17.TextChanged, txtAmoRec17.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(16) = CheckNumericValue(txtSalary17.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(16) = NOP17.Text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(16) = ddFacilityProvided17.SelectedIndex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(16) = CheckNumericValue(txtAmoRec17.Text)
            ' At position 4 with 650 spent and 650 recovered, the difference is 0.
            If ddFacilityProvided17.SelectedIndex = 3 Or ddFacilityProvided17.SelectedIndex = 4 Then
                'Meal Coupons and Voucher,Fuel Coupons/Reimbursement
                txtTP17.Text = NonNegativeValue(CheckNumericValue(txtSalary17.Text) - CheckNumericValue(txtAmoRec17.Text))
            Else
                'All Other Facility
                txtTP17.Text = 0
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(16) = CheckNumericValue(txtTP17.Text)
            ' Slot 16's flag is reset regardless of which box triggered the event.
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = False
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 18 writes slot 17.
    ''' </summary>
    Private Sub txtSalary18_TextChanged(sender As Object, e As EventArgs) Handles txtSalary18.TextChanged, NOP18.TextChanged, txtAmoRec18.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(17) = CheckNumericValue(txtSalary18.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(17) = NOP18.Text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(17) = ddFacilityProvided18.SelectedIndex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(17) = CheckNumericValue(txtAmoRec18.Text)
            ' At position 3 with 400 spent and nothing recovered, the difference is 400 minus
            ' whatever CheckNumericValue returns for the empty recovered box.
            If ddFacilityProvided18.SelectedIndex = 3 Or ddFacilityProvided18.SelectedIndex = 4 Then
                'Meal Coupons and Voucher,Fuel Coupons/Reimbursement
                txtTP18.Text = NonNegativeValue(CheckNumericValue(txtSalary18.Text) - CheckNumericValue(txtAmoRec18.Text))
            Else
                'All Other Facility
                txtTP18.Text = 0
            End If
            ' Slot 17 takes the value back from txtTP18 after the branch above has set it.
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(17) = CheckNumericValue(txtTP18.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = False
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 19 writes slot 18.
    ''' </summary>
    Private Sub txtSalary19_TextChanged(sender As Object, e As EventArgs) Handles txtSalary19.TextChanged, NOP19.TextChanged, txtAmoRec19.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(18) = CheckNumericValue(txtSalary19.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(18) = NOP19.Text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(18) = ddFacilityProvided19.SelectedIndex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(18) = CheckNumericValue(txtAmoRec19.Text)
            ' Only this row's own list, ddFacilityProvided19, decides its branch; other rows'
            ' choices have no effect here.
            If ddFacilityProvided19.SelectedIndex = 3 Or ddFacilityProvided19.SelectedIndex = 4 Then
                'Meal Coupons and Voucher,Fuel Coupons/Reimbursement
                txtTP19.Text = NonNegativeValue(CheckNumericValue(txtSalary19.Text) - CheckNumericValue(txtAmoRec19.Text))
            Else
                'All Other Facility
                txtTP19.Text = 0
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(18) = CheckNumericValue(txtTP19.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = False
            ' Each row's handler calls the same sum, so editing any row from 11 to 20 triggers it.
            EducationPerquisiteSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 20 writes slot 19, the highest array index this file touches.
    ''' </summary>
    Private Sub txtSalary20_TextChanged(sender As Object, e As EventArgs) Handles txtSalary20.TextChanged, NOP20.TextChanged, txtAmoRec20.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyAmountSpentByEmployer(19) = CheckNumericValue(txtSalary20.Text)
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteName(19) = NOP20.Text
            LunchRefreshmentPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(19) = ddFacilityProvided20.SelectedIndex
            LunchRefreshmentPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(19) = CheckNumericValue(txtAmoRec20.Text)
            ' At position 4 with 3000 spent and 1000 recovered, txtTP20 shows NonNegativeValue of
            ' 2000.
            If ddFacilityProvided20.SelectedIndex = 3 Or ddFacilityProvided20.SelectedIndex = 4 Then
                'Meal Coupons and Voucher,Fuel Coupons/Reimbursement
                txtTP20.Text = NonNegativeValue(CheckNumericValue(txtSalary20.Text) - CheckNumericValue(txtAmoRec20.Text))
            Else
                'All Other Facility
                txtTP20.Text = 0
            End If
            LunchRefreshmentPerquisiteDetails.MonthlyPerquisiteValue(19) = CheckNumericValue(txtTP20.Text)
            ' As in every row, the computed flag for slot 19 goes back to False on each edit.
            LunchRefreshmentPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = False
            ' Row 20's change reaches the sum only after slot 19 is fully written.
            EducationPerquisiteSumFunc()
        End If
    End Sub
End Class
