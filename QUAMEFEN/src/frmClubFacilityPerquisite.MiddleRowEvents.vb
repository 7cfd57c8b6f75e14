' Keeps rows 12 to 22 of the club facility perquisite grid in step with the shared
' ClubFacilityPerquisiteDetails arrays, where textbox row N writes slot N-1. Each row has one
' TextChanged handler wired to all five of its boxes. The handler cleans a typed amount, copies
' the row's official-use amount, name, employer spend and recovery into the arrays, and gets the
' taxable value from PerquisiteCalculation.CalculateCreditCardPerquisite. It shows that value in
' the row's txtTP box, stores it back and ends with ClubFacilitySumFunc, so totals follow each
' edit. Nothing runs until IsFormLoaded is true, and the handlers differ only in row number and
' slot.
Imports System.Text.RegularExpressions

Partial Public Class frmClubFacilityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Handles all five boxes of row 12 and writes slot 11 of each array. Whichever box fired, the
    ''' whole row is re-read, so the slot always reflects the current text of all five boxes.
    ''' </summary>
    Private Sub txtSalary12_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec12.TextChanged, txtSalary12.TextChanged, txtTP12.TextChanged, txtAmountSpent12.TextChanged, NOP12.TextChanged
        ' While IsFormLoaded is False, text changes leave the arrays and totals untouched,
        ' including those raised as the form fills its boxes.
        If IsFormLoaded Then
            ' Perquisite names are free text and are kept as typed, and the computed txtTP12 as
            ' written (its E-13 would lose the minus and loop). Every other box is stripped by
            ' a case-sensitive pattern that keeps only digits, capital letters, underscores and points, so
            ' "1,250.75" becomes "1250.75" before CheckNumericValue sees it. If the cleaned text
            ' differs, writing it back raises TextChanged again on the same box.
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' CheckNumericValue is applied to every box here, not only the sender, because only
            ' the box that fired went through the cleaning step above.
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(11) = CheckNumericValue(txtSalary12.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(11) = NOP12.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(11) = CheckNumericValue(txtAmountSpent12.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11) = CheckNumericValue(txtAmoRec12.Text)

            Dim cc As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults

            ' The arguments go in the order employer spend, official-use amount, recovery, which
            ' is not the order of the stores above. Keep this order when editing.
            cc = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent12.Text), CheckNumericValue(txtSalary12.Text), CheckNumericValue(txtAmoRec12.Text))
            ' Assigning txtTP12 raises its TextChanged and so re-enters this handler. That nested
            ' pass skips cleaning because the name contains txtTP, recomputes from the same three
            ' boxes and writes the same text. The outer pass resumes only after the nested pass
            ' returns.
            txtTP12.Text = cc.TaxableAmount


            ' The stored value is re-parsed from the box text rather than taken from
            ' cc.TaxableAmount directly. The array therefore holds what the user sees after the
            ' number-to-text conversion.
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(11) = CheckNumericValue(txtTP12.Text)
            ' Cleared on every edit of the row, including edits that only rename the perquisite.
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(11) = False

            ' Runs only after slot 11 is fully written. With the nested pass from the txtTP12
            ' assignment it can run twice for one edit, and both calls see the completed slot.
            ClubFacilitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 13 counterpart of the row 12 handler, writing slot 12. As in every handler here, the
    ''' slot is the box suffix minus one.
    ''' </summary>
    Private Sub txtSalary13_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec13.TextChanged, txtSalary13.TextChanged, txtTP13.TextChanged, txtAmountSpent13.TextChanged, NOP13.TextChanged
        If IsFormLoaded Then
            ' Example: typing "4 500" into txtSalary13 hits the pattern on the space, so the box
            ' is rewritten as CheckNumericValue("4500"). A NOP13 entry such as "Gym 2" is never
            ' touched.
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(12) = CheckNumericValue(txtSalary13.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(12) = NOP13.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(12) = CheckNumericValue(txtAmountSpent13.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(12) = CheckNumericValue(txtAmoRec13.Text)

            Dim cc As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults

            ' The three inputs are read again from the boxes, not from slot 12, so the result
            ' depends only on this row's box text.
            cc = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent13.Text), CheckNumericValue(txtSalary13.Text), CheckNumericValue(txtAmoRec13.Text))
            ' txtTP13 is output only. Typing into it reaches this handler but skips cleaning, and
            ' the typed text is overwritten by the recomputed value before anything is stored.
            txtTP13.Text = cc.TaxableAmount

            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(12) = CheckNumericValue(txtTP13.Text)
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(12) = False

            ClubFacilitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 14 handler, writing slot 13.
    ''' </summary>
    Private Sub txtSalary14_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec14.TextChanged, txtSalary14.TextChanged, txtTP14.TextChanged, txtAmountSpent14.TextChanged, NOP14.TextChanged
        If IsFormLoaded Then
            ' sender is Object, so .name and .Text are late-bound. This needs Option Strict Off
            ' and fails at run time if a wired control lacks either member.
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(13) = CheckNumericValue(txtSalary14.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(13) = NOP14.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(13) = CheckNumericValue(txtAmountSpent14.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(13) = CheckNumericValue(txtAmoRec14.Text)

            Dim cc As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults

            cc = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent14.Text), CheckNumericValue(txtSalary14.Text), CheckNumericValue(txtAmoRec14.Text))
            txtTP14.Text = cc.TaxableAmount

            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(13) = CheckNumericValue(txtTP14.Text)
            ' Reset together with the value so slot 13 never keeps a flag from an earlier state of
            ' the row.
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(13) = False

            ClubFacilitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 15 handler, writing slot 14. The Handles list is ordered differently from earlier rows,
    ''' which has no effect on when the handler runs.
    ''' </summary>
    Private Sub txtSalary15_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec15.TextChanged, NOP15.TextChanged, txtSalary15.TextChanged, txtTP15.TextChanged, txtAmountSpent15.TextChanged
        If IsFormLoaded Then
            ' Contains is used on the control name, so any box whose name holds NOP or txtTP
            ' anywhere is exempt from cleaning. Renaming a control can therefore change whether
            ' its text is cleaned.
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(14) = CheckNumericValue(txtSalary15.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(14) = NOP15.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(14) = CheckNumericValue(txtAmountSpent15.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(14) = CheckNumericValue(txtAmoRec15.Text)

            Dim cc As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults

            cc = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent15.Text), CheckNumericValue(txtSalary15.Text), CheckNumericValue(txtAmoRec15.Text))
            txtTP15.Text = cc.TaxableAmount

            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(14) = CheckNumericValue(txtTP15.Text)
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = False

            ClubFacilitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 16 handler, writing slot 15.
    ''' </summary>
    Private Sub txtSalary16_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec16.TextChanged, NOP16.TextChanged, txtSalary16.TextChanged, txtTP16.TextChanged, txtAmountSpent16.TextChanged
        If IsFormLoaded Then
            ' Capital letters survive the pattern, so "12ABC" reaches CheckNumericValue unchanged.
            ' "12abc" becomes "12" first.
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(15) = CheckNumericValue(txtSalary16.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(15) = NOP16.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(15) = CheckNumericValue(txtAmountSpent16.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(15) = CheckNumericValue(txtAmoRec16.Text)

            Dim cc As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults

            cc = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent16.Text), CheckNumericValue(txtSalary16.Text), CheckNumericValue(txtAmoRec16.Text))
            ' The taxable value is written before slot 15's value is stored. ClubFacilitySumFunc
            ' in the nested pass therefore already sees the new value.
            txtTP16.Text = cc.TaxableAmount

            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(15) = CheckNumericValue(txtTP16.Text)
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = False

            ClubFacilitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 17 handler, writing slot 16.
    ''' </summary>
    Private Sub txtSalary17_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec17.TextChanged, NOP17.TextChanged, txtSalary17.TextChanged, txtTP17.TextChanged, txtAmountSpent17.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(16) = CheckNumericValue(txtSalary17.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(16) = NOP17.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(16) = CheckNumericValue(txtAmountSpent17.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(16) = CheckNumericValue(txtAmoRec17.Text)

            Dim cc As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults

            ' The recovery box is passed last. Leaving it empty still sends whatever
            ' CheckNumericValue returns for its text into the calculation.
            cc = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent17.Text), CheckNumericValue(txtSalary17.Text), CheckNumericValue(txtAmoRec17.Text))
            txtTP17.Text = cc.TaxableAmount

            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(16) = CheckNumericValue(txtTP17.Text)
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = False

            ClubFacilitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 18 handler, writing slot 17.
    ''' </summary>
    Private Sub txtSalary18_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec18.TextChanged, NOP18.TextChanged, txtSalary18.TextChanged, txtTP18.TextChanged, txtAmountSpent18.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(17) = CheckNumericValue(txtSalary18.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(17) = NOP18.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(17) = CheckNumericValue(txtAmountSpent18.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(17) = CheckNumericValue(txtAmoRec18.Text)

            Dim cc As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults

            cc = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent18.Text), CheckNumericValue(txtSalary18.Text), CheckNumericValue(txtAmoRec18.Text))
            txtTP18.Text = cc.TaxableAmount

            ' Read after the txtTP18 write, so slot 17 matches the displayed taxable amount.
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(17) = CheckNumericValue(txtTP18.Text)
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = False

            ClubFacilitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 19 handler, writing slot 18.
    ''' </summary>
    Private Sub txtSalary19_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec19.TextChanged, NOP19.TextChanged, txtSalary19.TextChanged, txtTP19.TextChanged, txtAmountSpent19.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(18) = CheckNumericValue(txtSalary19.Text)
            ' The name box shares this handler, so changing only NOP19 still reruns the
            ' calculation and the totals.
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(18) = NOP19.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(18) = CheckNumericValue(txtAmountSpent19.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(18) = CheckNumericValue(txtAmoRec19.Text)

            Dim cc As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults

            cc = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent19.Text), CheckNumericValue(txtSalary19.Text), CheckNumericValue(txtAmoRec19.Text))
            txtTP19.Text = cc.TaxableAmount

            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(18) = CheckNumericValue(txtTP19.Text)
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = False

            ClubFacilitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 20 handler, writing slot 19.
    ''' </summary>
    Private Sub txtSalary20_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec20.TextChanged, txtSalary20.TextChanged, txtTP20.TextChanged, NOP20.TextChanged, txtAmountSpent20.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(19) = CheckNumericValue(txtSalary20.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(19) = NOP20.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(19) = CheckNumericValue(txtAmountSpent20.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(19) = CheckNumericValue(txtAmoRec20.Text)

            Dim cc As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults

            ' The cc instance created just above is replaced by the returned result, so only the
            ' returned TaxableAmount is used.
            cc = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent20.Text), CheckNumericValue(txtSalary20.Text), CheckNumericValue(txtAmoRec20.Text))
            txtTP20.Text = cc.TaxableAmount

            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(19) = CheckNumericValue(txtTP20.Text)
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = False

            ClubFacilitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 21 handler, writing slot 20.
    ''' </summary>
    Private Sub txtSalary21_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec21.TextChanged, txtTP21.TextChanged, txtSalary21.TextChanged, NOP21.TextChanged, txtAmountSpent21.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(20) = CheckNumericValue(txtSalary21.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(20) = NOP21.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(20) = CheckNumericValue(txtAmountSpent21.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(20) = CheckNumericValue(txtAmoRec21.Text)

            Dim cc As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults

            cc = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent21.Text), CheckNumericValue(txtSalary21.Text), CheckNumericValue(txtAmoRec21.Text))
            txtTP21.Text = cc.TaxableAmount

            ' Stored after txtTP21 is written and any nested pass has finished, so this write is
            ' the last one to slot 20 for this edit.
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(20) = CheckNumericValue(txtTP21.Text)
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = False

            ClubFacilitySumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 22 handler, the last of this group, writing slot 21.
    ''' </summary>
    Private Sub txtSalary22_TextChanged(sender As Object, e As EventArgs) Handles txtAmoRec22.TextChanged, txtSalary22.TextChanged, txtTP22.TextChanged, NOP22.TextChanged, txtAmountSpent22.TextChanged
        If IsFormLoaded Then
            If sender.name.ToString.Contains("NOP") = False AndAlso sender.name.ToString.Contains("txtTP") = False AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(21) = CheckNumericValue(txtSalary22.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(21) = NOP22.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(21) = CheckNumericValue(txtAmountSpent22.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(21) = CheckNumericValue(txtAmoRec22.Text)

            Dim cc As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults

            cc = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent22.Text), CheckNumericValue(txtSalary22.Text), CheckNumericValue(txtAmoRec22.Text))
            txtTP22.Text = cc.TaxableAmount

            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(21) = CheckNumericValue(txtTP22.Text)
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = False

            ' Totals are refreshed here as in every row, so an edit in any of the eleven rows
            ' updates the same sums.
            ClubFacilitySumFunc()
        End If
    End Sub

End Class
