' Keeps eleven month rows of club facility entry in step with the shared
' ClubFacilityPerquisiteDetails arrays, using one TextChanged handler per row. Each handler serves
' all five boxes of its row. It cleans amount input in place, copies the row into the arrays at
' index month minus one, asks PerquisiteCalculation for the taxable amount, shows it in the row's
' txtTP box and stores it back as the row's perquisite value. ClubFacilitySumFunc is always called
' last, after the row is written. Nothing runs until IsFormLoaded is True.
Partial Public Class frmClubFacilityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region "Month 1"

    Private Sub txtSalary1_TextChanged(sender As Object, e As EventArgs) Handles txtSalary1.TextChanged, NOP1.TextChanged, txtAmountSpent1.TextChanged, txtAmoRec1.TextChanged, txtTP1.TextChanged
        ' The guard turns every edit into a no-op until IsFormLoaded is True, so text placed in
        ' these boxes before then writes nothing to the arrays and starts no calculation or
        ' totals.
        If IsFormLoaded = True Then
            ' Only the name box keeps free text, and the computed txtTP1 its value as written (its
            ' E-13 would lose the minus and loop). The test is on the control name, read late-bound
            ' through Object, so a control renamed without NOP would have its text stripped.
            If Not sender.name.ToString.Contains("NOP") AndAlso Not sender.name.ToString.Contains("txtTP") Then
                ' The pattern removes lowercase a to z and every run of non-word characters but the point, so
                ' spaces, commas and a minus sign are all dropped. Only digits, points,
                ' underscores and uppercase letters reach CheckNumericValue. Assigning a different
                ' string re-raises TextChanged and runs this handler again.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Month 1 is slot 0 of each array. Every field is parsed again from its own box rather
            ' than taken from the sender, so the stored row is the same whichever of the five
            ' boxes raised the event. The salary box is what feeds
            ' MonthlyAmountSpentForOfficialUse.
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(0) = CheckNumericValue(txtSalary1.Text)
            ' The name is stored exactly as typed. Editing it still reruns the calculation and
            ' totals below, though CalculateCreditCardPerquisite does not take it.
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(0) = NOP1.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0) = CheckNumericValue(txtAmoRec1.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(0) = CheckNumericValue(txtAmountSpent1.Text)

            Dim cresult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' The arguments go in the order amount spent, salary box, amount recovered; swapping
            ' two of them changes which box each parameter receives.
            cresult = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent1.Text), CheckNumericValue(txtSalary1.Text), CheckNumericValue(txtAmoRec1.Text))

            ' txtTP1 is in this handler's Handles list, so this assignment can re-enter the
            ' handler. The txtTP name test skips the cleanup there, and the row is stored and
            ' calculated again.
            txtTP1.Text = cresult.TaxableAmount
            ' The value is parsed back from txtTP1 rather than taken from cresult, so it holds
            ' whatever CheckNumericValue makes of the displayed text.
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(0) = CheckNumericValue(txtTP1.Text)
            ' The flag is cleared on every pass, whichever of the five boxes changed.
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = False

            ' Called only after all slot 0 fields are written, so it runs with this row's new
            ' values already in place.
            ClubFacilitySumFunc()
        End If
    End Sub

#End Region

#Region "Month 2"

    Private Sub txtSalary2_TextChanged(sender As Object, e As EventArgs) Handles txtSalary2.TextChanged, NOP2.TextChanged, txtAmountSpent2.TextChanged, txtAmoRec2.TextChanged, txtTP2.TextChanged
        ' Same guard as month 1; month 2 works on slot 1 throughout.
        If IsFormLoaded = True Then
            ' Because the test matches on names, NOP2 and txtTP2 go straight to the array writes,
            ' and only the three amount boxes are cleaned.
            If Not sender.name.ToString.Contains("NOP") AndAlso Not sender.name.ToString.Contains("txtTP") Then
                ' Worked cases, where IsNumeric accepts the input: with "1,200" the comma matches,
                ' so "1200" is passed to CheckNumericValue. With "1e3" the e matches, so "13" is
                ' passed on. "12A" is not numeric but nothing matches, so "12A" goes through
                ' unchanged. When the result differs from the typed text, the assignment re-enters
                ' the handler and the new text is checked again.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' The slot number is written out in each handler. A copied handler needs every index
            ' and control name changed together, or one row would overwrite another's slot.
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(1) = CheckNumericValue(txtSalary2.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(1) = NOP2.Text
            ' These two writes come in the reverse order from month 1. They touch separate arrays,
            ' so the order has no effect.
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(1) = CheckNumericValue(txtAmountSpent2.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1) = CheckNumericValue(txtAmoRec2.Text)

            Dim cresult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' Only the three month 2 boxes feed this call; no other row's values enter it.
            cresult = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent2.Text), CheckNumericValue(txtSalary2.Text), CheckNumericValue(txtAmoRec2.Text))

            txtTP2.Text = cresult.TaxableAmount
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(1) = CheckNumericValue(txtTP2.Text)
            ' Cleared here as in every row, so any edit in month 2 leaves slot 1 marked False.
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = False

            ClubFacilitySumFunc()
        End If
    End Sub

#End Region

#Region "Month 3"

    Private Sub txtSalary3_TextChanged(sender As Object, e As EventArgs) Handles txtSalary3.TextChanged, NOP3.TextChanged, txtAmountSpent3.TextChanged, txtAmoRec3.TextChanged, txtTP3.TextChanged
        ' Month 3 fills slot 2.
        If IsFormLoaded = True Then
            ' The test is a substring match, so any handled control whose name contains NOP or
            ' txtTP anywhere skips the cleanup.
            If Not sender.name.ToString.Contains("NOP") AndAlso Not sender.name.ToString.Contains("txtTP") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(2) = CheckNumericValue(txtSalary3.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(2) = NOP3.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(2) = CheckNumericValue(txtAmountSpent3.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2) = CheckNumericValue(txtAmoRec3.Text)

            Dim cresult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            cresult = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent3.Text), CheckNumericValue(txtSalary3.Text), CheckNumericValue(txtAmoRec3.Text))

            txtTP3.Text = cresult.TaxableAmount
            ' txtTP3 never passes through the regex, so CheckNumericValue sees TaxableAmount's
            ' text exactly as it was displayed.
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(2) = CheckNumericValue(txtTP3.Text)
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = False

            ' Runs after every change in any of the five month 3 boxes, including each keystroke
            ' in the name box.
            ClubFacilitySumFunc()
        End If
    End Sub

#End Region

#Region "Month 4"

    Private Sub txtSalary4_TextChanged(sender As Object, e As EventArgs) Handles txtSalary4.TextChanged, NOP4.TextChanged, txtAmountSpent4.TextChanged, txtAmoRec4.TextChanged, txtTP4.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") AndAlso Not sender.name.ToString.Contains("txtTP") Then
                ' The cleanup must come before the array writes, because those writes read the box
                ' text; the other order would store whatever CheckNumericValue makes of the raw
                ' entry.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Month 4 maps to slot 3, the month number minus one as in every row.
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(3) = CheckNumericValue(txtSalary4.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(3) = NOP4.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(3) = CheckNumericValue(txtAmountSpent4.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3) = CheckNumericValue(txtAmoRec4.Text)

            Dim cresult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' By this point any cleaned text has already been written back to the sender box, so
            ' these reads see the cleaned value.
            cresult = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent4.Text), CheckNumericValue(txtSalary4.Text), CheckNumericValue(txtAmoRec4.Text))

            txtTP4.Text = cresult.TaxableAmount
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(3) = CheckNumericValue(txtTP4.Text)
            ' Month 4's flag in slot 3 is reset to False together with the value stored just
            ' above.
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = False

            ClubFacilitySumFunc()
        End If
    End Sub

#End Region

#Region "Month 5"

    Private Sub txtSalary5_TextChanged(sender As Object, e As EventArgs) Handles txtSalary5.TextChanged, NOP5.TextChanged, txtAmountSpent5.TextChanged, txtAmoRec5.TextChanged, txtTP5.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") AndAlso Not sender.name.ToString.Contains("txtTP") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Month 5 is slot 4. All four fields are written on every call, so a change in one box
            ' also rewrites the other three from their current text.
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(4) = CheckNumericValue(txtSalary5.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(4) = NOP5.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(4) = CheckNumericValue(txtAmountSpent5.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4) = CheckNumericValue(txtAmoRec5.Text)

            Dim cresult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            ' A fresh result is computed on each call, and only its TaxableAmount is used.
            cresult = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent5.Text), CheckNumericValue(txtSalary5.Text), CheckNumericValue(txtAmoRec5.Text))

            txtTP5.Text = cresult.TaxableAmount
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(4) = CheckNumericValue(txtTP5.Text)
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = False

            ' Month 5 ends like the other rows, so the totals are refreshed after slot 4 changes.
            ClubFacilitySumFunc()
        End If
    End Sub

#End Region

#Region "Month 6"

    Private Sub txtSalary6_TextChanged(sender As Object, e As EventArgs) Handles txtSalary6.TextChanged, NOP6.TextChanged, txtAmountSpent6.TextChanged, txtAmoRec6.TextChanged, txtTP6.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") AndAlso Not sender.name.ToString.Contains("txtTP") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Month 6 is slot 5.
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(5) = CheckNumericValue(txtSalary6.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(5) = NOP6.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(5) = CheckNumericValue(txtAmountSpent6.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5) = CheckNumericValue(txtAmoRec6.Text)

            Dim cresult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            cresult = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent6.Text), CheckNumericValue(txtSalary6.Text), CheckNumericValue(txtAmoRec6.Text))

            txtTP6.Text = cresult.TaxableAmount
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(5) = CheckNumericValue(txtTP6.Text)
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = False

            ' Totals are refreshed once slot 5 holds the new value and the cleared flag.
            ClubFacilitySumFunc()
        End If
    End Sub

#End Region

#Region "Month 7"

    Private Sub txtSalary7_TextChanged(sender As Object, e As EventArgs) Handles txtSalary7.TextChanged, NOP7.TextChanged, txtAmountSpent7.TextChanged, txtAmoRec7.TextChanged, txtTP7.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") AndAlso Not sender.name.ToString.Contains("txtTP") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Month 7 is slot 6.
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(6) = CheckNumericValue(txtSalary7.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(6) = NOP7.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(6) = CheckNumericValue(txtAmountSpent7.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6) = CheckNumericValue(txtAmoRec7.Text)

            Dim cresult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            cresult = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent7.Text), CheckNumericValue(txtSalary7.Text), CheckNumericValue(txtAmoRec7.Text))

            ' Writing the month 7 result can re-enter this handler through txtTP7's own
            ' TextChanged.
            txtTP7.Text = cresult.TaxableAmount
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(6) = CheckNumericValue(txtTP7.Text)
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = False

            ' Totals refresh after slot 6 is complete.
            ClubFacilitySumFunc()
        End If
    End Sub

#End Region

#Region "Month 8"

    Private Sub txtSalary8_TextChanged(sender As Object, e As EventArgs) Handles txtSalary8.TextChanged, NOP8.TextChanged, txtAmountSpent8.TextChanged, txtAmoRec8.TextChanged, txtTP8.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") AndAlso Not sender.name.ToString.Contains("txtTP") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Month 8 is slot 7.
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(7) = CheckNumericValue(txtSalary8.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(7) = NOP8.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(7) = CheckNumericValue(txtAmountSpent8.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7) = CheckNumericValue(txtAmoRec8.Text)

            Dim cresult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            cresult = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent8.Text), CheckNumericValue(txtSalary8.Text), CheckNumericValue(txtAmoRec8.Text))

            txtTP8.Text = cresult.TaxableAmount
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(7) = CheckNumericValue(txtTP8.Text)
            ' Slot 7's flag is cleared on each month 8 edit.
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = False

            ClubFacilitySumFunc()
        End If
    End Sub

#End Region

#Region "Month 9"

    Private Sub txtSalary9_TextChanged(sender As Object, e As EventArgs) Handles txtSalary9.TextChanged, NOP9.TextChanged, txtAmountSpent9.TextChanged, txtAmoRec9.TextChanged, txtTP9.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") AndAlso Not sender.name.ToString.Contains("txtTP") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Month 9 is slot 8.
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(8) = CheckNumericValue(txtSalary9.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(8) = NOP9.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(8) = CheckNumericValue(txtAmountSpent9.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8) = CheckNumericValue(txtAmoRec9.Text)

            Dim cresult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            cresult = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent9.Text), CheckNumericValue(txtSalary9.Text), CheckNumericValue(txtAmoRec9.Text))

            ' The month 9 result is shown before it is stored, so slot 8 gets the parsed display
            ' text.
            txtTP9.Text = cresult.TaxableAmount
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(8) = CheckNumericValue(txtTP9.Text)
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = False

            ClubFacilitySumFunc()
        End If
    End Sub

#End Region

#Region "Month 10"

    Private Sub txtSalary10_TextChanged(sender As Object, e As EventArgs) Handles txtSalary10.TextChanged, NOP10.TextChanged, txtAmountSpent10.TextChanged, txtAmoRec10.TextChanged, txtTP10.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") AndAlso Not sender.name.ToString.Contains("txtTP") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Month 10 is slot 9.
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(9) = CheckNumericValue(txtSalary10.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(9) = NOP10.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(9) = CheckNumericValue(txtAmountSpent10.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9) = CheckNumericValue(txtAmoRec10.Text)

            Dim cresult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            cresult = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent10.Text), CheckNumericValue(txtSalary10.Text), CheckNumericValue(txtAmoRec10.Text))

            txtTP10.Text = cresult.TaxableAmount
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(9) = CheckNumericValue(txtTP10.Text)
            ' Slot 9's flag is cleared on each month 10 edit.
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = False

            ClubFacilitySumFunc()
        End If
    End Sub

#End Region

#Region "Month 11"

    Private Sub txtSalary11_TextChanged(sender As Object, e As EventArgs) Handles txtSalary11.TextChanged, NOP11.TextChanged, txtAmountSpent11.TextChanged, txtAmoRec11.TextChanged, txtTP11.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") AndAlso Not sender.name.ToString.Contains("txtTP") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If

            ' Month 11 is slot 10, the highest index written in these handlers.
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentForOfficialUse(10) = CheckNumericValue(txtSalary11.Text)
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteName(10) = NOP11.Text
            ClubFacilityPerquisiteDetails.MonthlyAmountSpentByEmployer(10) = CheckNumericValue(txtAmountSpent11.Text)
            ClubFacilityPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10) = CheckNumericValue(txtAmoRec11.Text)

            Dim cresult As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteResults
            cresult = PerquisiteCalculation.CalculateCreditCardPerquisite(CheckNumericValue(txtAmountSpent11.Text), CheckNumericValue(txtSalary11.Text), CheckNumericValue(txtAmoRec11.Text))

            txtTP11.Text = cresult.TaxableAmount
            ClubFacilityPerquisiteDetails.MonthlyPerquisiteValue(10) = CheckNumericValue(txtTP11.Text)
            ClubFacilityPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = False

            ' Ends like every other row, so a change in any month refreshes the totals the same
            ' way.
            ClubFacilitySumFunc()
        End If
    End Sub

#End Region

End Class
