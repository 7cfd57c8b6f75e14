' Keeps six month columns of the interest-free or concessional loan perquisite entry in step as
' the user edits them. Each handler serves one month's interest, amount-recovered and
' maximum-outstanding boxes. Editing the maximum outstanding asks ClsSalaryCalculation.Perquisites
' for that month's interest, recovery and taxable value. Editing interest or recovery instead
' recomputes the taxable value as interest minus recovery. Every handler then copies the month's
' four figures into the shared LoanFreeConcessionInfoPerquisiteDetails arrays at the month's
' zero-based slot and calls ConcessionalLoanSumFunc. The form-level IsFormLoaded and Calculating
' flags, shared by all months, hold the handlers back during loading and while a calculation
' writes its own results.
Option Compare Text

Imports DataAccessLayer
Partial Public Class frmInterestFreeConcessionInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Handles the three input boxes of the month with suffix 5, whose figures go to array slot 4;
    ''' the other handlers repeat the same steps for their own suffix and slot.
    ''' </summary>
    Private Sub txtMonInt5_TextChanged(sender As Object, e As EventArgs) Handles txtMonInt5.TextChanged, txtAmoRec5.TextChanged, txtMaxMonOut5.TextChanged
        ' Text set while the form is still loading is ignored, so populating the boxes does not
        ' trigger calculations or overwrite the shared arrays.
        If IsFormLoaded Then
            ' Assigning "0" changes the text, so TextChanged fires again and this handler
            ' re-enters with "0" before the outer call continues.
            If sender.Text = "" Then sender.Text = "0"
            ' Removes runs of letters from the entry that follow a character other than '@' or
            ' '.'; the character before a run stays.
            sender.Text = System.Text.RegularExpressions.Regex.Replace(sender.Text, "(?<=[^@\.])[a-z-A-Z]+", "")
            ' Only the maximum-outstanding box, or txtInterestRecovered, drives a full
            ' calculation; the interest and recovered boxes take the Else branch.
            If sender.name = "txtMaxMonOut5" Or sender.name = "txtInterestRecovered" Then
                ' The three writes below re-enter this handler through txtMonInt5 and txtAmoRec5.
                ' While the flag is True, those re-entries skip the interest-minus-recovery step,
                ' so txtTP5 is not recomputed from a half-updated pair.
                Calculating = True
                Dim ClsPerq = New ClsSalaryCalculation.Perquisites
                Dim resultsMonth = New ClsSalaryCalculation.Perquisites.PerquisiteInterestFreeConcessionalLoanValuesResults
                ' The rate and the recovered amount are passed as raw box text, while the
                ' outstanding amount goes through CheckNumericValue first.
                resultsMonth = ClsPerq.CalculateInterestFreePerquisite(txtSBIInterestRate.Text, txtInterestRecovered.Text, CheckNumericValue(txtMaxMonOut5.Text))
                txtMonInt5.Text = resultsMonth.Monthlyinterest
                txtAmoRec5.Text = resultsMonth.Amountrecoveredfromemployee
                ' The taxable value is written last and comes straight from the calculation result
                ' rather than from the subtraction.
                txtTP5.Text = resultsMonth.Taxablevalueofperquisite
                Calculating = False

            Else
                ' Manual edit path, for example interest 1200 and recovered 200 gives a taxable
                ' value of 1000. Nothing here clamps the result, so recovered 300 against interest
                ' 100 gives -200.
                If Not Calculating Then txtTP5.Text = CheckNumericValue(txtMonInt5.Text) - CheckNumericValue(txtAmoRec5.Text)
            End If

            ' Slot 4 is the month suffix minus one. The stored values are read back from the
            ' boxes, so they reflect whatever the calculation or subtraction left there.
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(4) = CheckNumericValue(txtMonInt5.Text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(4) = CheckNumericValue(txtAmoRec5.Text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(4) = CheckNumericValue(txtMaxMonOut5.Text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(4) = CheckNumericValue(txtTP5.Text)
            ' Called after all four slots are written, so the totals see this month's current
            ' values; re-entrant calls reach this line too.
            ConcessionalLoanSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same flow for the month with suffix 6, stored in slot 5.
    ''' </summary>
    Private Sub txtMonInt6_TextChanged(sender As Object, e As EventArgs) Handles txtMonInt6.TextChanged, txtAmoRec6.TextChanged, txtMaxMonOut6.TextChanged
        If IsFormLoaded Then
            If sender.Text = "" Then sender.Text = "0"
            sender.Text = System.Text.RegularExpressions.Regex.Replace(sender.Text, "(?<=[^@\.])[a-z-A-Z]+", "")
            ' Only txtMaxMonOut6, or txtInterestRecovered, sends this month through the perquisite
            ' calculation.
            If sender.name = "txtMaxMonOut6" Or sender.name = "txtInterestRecovered" Then
                Calculating = True
                Dim ClsPerq = New ClsSalaryCalculation.Perquisites
                Dim resultsMonth = New ClsSalaryCalculation.Perquisites.PerquisiteInterestFreeConcessionalLoanValuesResults
                ' The calculation takes the SBI interest rate and recovered entry as text,
                ' together with this month's outstanding amount converted by CheckNumericValue.
                resultsMonth = ClsPerq.CalculateInterestFreePerquisite(txtSBIInterestRate.Text, txtInterestRecovered.Text, CheckNumericValue(txtMaxMonOut6.Text))
                txtMonInt6.Text = resultsMonth.Monthlyinterest
                txtAmoRec6.Text = resultsMonth.Amountrecoveredfromemployee
                txtTP6.Text = resultsMonth.Taxablevalueofperquisite
                Calculating = False

            Else
                ' Skipped during the calculation's own writes, so txtTP6 keeps the calculated
                ' taxable value.
                If Not Calculating Then txtTP6.Text = CheckNumericValue(txtMonInt6.Text) - CheckNumericValue(txtAmoRec6.Text)
            End If

            ' Month suffix 6 maps to zero-based slot 5 in each of the four shared arrays.
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(5) = CheckNumericValue(txtMonInt6.Text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(5) = CheckNumericValue(txtAmoRec6.Text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(5) = CheckNumericValue(txtMaxMonOut6.Text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(5) = CheckNumericValue(txtTP6.Text)
            ConcessionalLoanSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same flow for the month with suffix 7, stored in slot 6.
    ''' </summary>
    Private Sub txtMonInt7_TextChanged(sender As Object, e As EventArgs) Handles txtMonInt7.TextChanged, txtAmoRec7.TextChanged, txtMaxMonOut7.TextChanged
        If IsFormLoaded Then
            If sender.Text = "" Then sender.Text = "0"
            sender.Text = System.Text.RegularExpressions.Regex.Replace(sender.Text, "(?<=[^@\.])[a-z-A-Z]+", "")
            If sender.name = "txtMaxMonOut7" Or sender.name = "txtInterestRecovered" Then
                Calculating = True
                Dim ClsPerq = New ClsSalaryCalculation.Perquisites
                Dim resultsMonth = New ClsSalaryCalculation.Perquisites.PerquisiteInterestFreeConcessionalLoanValuesResults
                ' Each call creates a fresh Perquisites instance; the result carries interest,
                ' recovery and taxable value for this month only.
                resultsMonth = ClsPerq.CalculateInterestFreePerquisite(txtSBIInterestRate.Text, txtInterestRecovered.Text, CheckNumericValue(txtMaxMonOut7.Text))
                txtMonInt7.Text = resultsMonth.Monthlyinterest
                txtAmoRec7.Text = resultsMonth.Amountrecoveredfromemployee
                txtTP7.Text = resultsMonth.Taxablevalueofperquisite
                Calculating = False

            Else
                ' For example, interest 500 and recovered 500 give a taxable value of 0.
                If Not Calculating Then txtTP7.Text = CheckNumericValue(txtMonInt7.Text) - CheckNumericValue(txtAmoRec7.Text)
            End If

            ' Slot 6 in the shared arrays corresponds to suffix 7.
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(6) = CheckNumericValue(txtMonInt7.Text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(6) = CheckNumericValue(txtAmoRec7.Text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(6) = CheckNumericValue(txtMaxMonOut7.Text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(6) = CheckNumericValue(txtTP7.Text)
            ConcessionalLoanSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same flow for the month with suffix 3, stored in slot 2.
    ''' </summary>
    Private Sub txtMonInt3_TextChanged(sender As Object, e As EventArgs) Handles txtMonInt3.TextChanged, txtAmoRec3.TextChanged, txtMaxMonOut3.TextChanged
        If IsFormLoaded Then
            If sender.Text = "" Then sender.Text = "0"
            sender.Text = System.Text.RegularExpressions.Regex.Replace(sender.Text, "(?<=[^@\.])[a-z-A-Z]+", "")
            If sender.name = "txtMaxMonOut3" Or sender.name = "txtInterestRecovered" Then
                Calculating = True
                Dim ClsPerq = New ClsSalaryCalculation.Perquisites
                Dim resultsMonth = New ClsSalaryCalculation.Perquisites.PerquisiteInterestFreeConcessionalLoanValuesResults
                resultsMonth = ClsPerq.CalculateInterestFreePerquisite(txtSBIInterestRate.Text, txtInterestRecovered.Text, CheckNumericValue(txtMaxMonOut3.Text))
                txtMonInt3.Text = resultsMonth.Monthlyinterest
                txtAmoRec3.Text = resultsMonth.Amountrecoveredfromemployee
                txtTP3.Text = resultsMonth.Taxablevalueofperquisite
                ' Cleared only after all three result boxes are written, so every re-entry caused
                ' by those writes still sees True.
                Calculating = False
            Else
                If Not Calculating Then txtTP3.Text = CheckNumericValue(txtMonInt3.Text) - CheckNumericValue(txtAmoRec3.Text)
            End If

            ' Suffix 3 maps to slot 2; the CheckNumericValue conversions mean the arrays hold
            ' numbers, not box text.
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(2) = CheckNumericValue(txtMonInt3.Text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(2) = CheckNumericValue(txtAmoRec3.Text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(2) = CheckNumericValue(txtMaxMonOut3.Text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(2) = CheckNumericValue(txtTP3.Text)
            ConcessionalLoanSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same flow for the month with suffix 4, stored in slot 3.
    ''' </summary>
    Private Sub txtMonInt4_TextChanged(sender As Object, e As EventArgs) Handles txtMonInt4.TextChanged, txtAmoRec4.TextChanged, txtMaxMonOut4.TextChanged
        If IsFormLoaded Then
            If sender.Text = "" Then sender.Text = "0"
            sender.Text = System.Text.RegularExpressions.Regex.Replace(sender.Text, "(?<=[^@\.])[a-z-A-Z]+", "")
            If sender.name = "txtMaxMonOut4" Or sender.name = "txtInterestRecovered" Then
                Calculating = True
                Dim ClsPerq = New ClsSalaryCalculation.Perquisites
                Dim resultsMonth = New ClsSalaryCalculation.Perquisites.PerquisiteInterestFreeConcessionalLoanValuesResults
                ' Only this month's outstanding amount differs between months; the rate and
                ' recovered inputs are the same form-level boxes for every month.
                resultsMonth = ClsPerq.CalculateInterestFreePerquisite(txtSBIInterestRate.Text, txtInterestRecovered.Text, CheckNumericValue(txtMaxMonOut4.Text))
                txtMonInt4.Text = resultsMonth.Monthlyinterest
                txtAmoRec4.Text = resultsMonth.Amountrecoveredfromemployee
                txtTP4.Text = resultsMonth.Taxablevalueofperquisite
                Calculating = False

            Else
                ' Because Calculating is one form-level field, a calculation running for any month
                ' also suppresses this subtraction.
                If Not Calculating Then txtTP4.Text = CheckNumericValue(txtMonInt4.Text) - CheckNumericValue(txtAmoRec4.Text)
            End If

            ' Suffix 4 maps to slot 3.
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(3) = CheckNumericValue(txtMonInt4.Text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(3) = CheckNumericValue(txtAmoRec4.Text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(3) = CheckNumericValue(txtMaxMonOut4.Text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(3) = CheckNumericValue(txtTP4.Text)
            ConcessionalLoanSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same flow for the month with suffix 2, stored in slot 1.
    ''' </summary>
    Private Sub txtMonInt2_TextChanged(sender As Object, e As EventArgs) Handles txtMonInt2.TextChanged, txtAmoRec2.TextChanged, txtMaxMonOut2.TextChanged
        If IsFormLoaded Then
            If sender.Text = "" Then sender.Text = "0"
            sender.Text = System.Text.RegularExpressions.Regex.Replace(sender.Text, "(?<=[^@\.])[a-z-A-Z]+", "")
            If sender.name = "txtMaxMonOut2" Or sender.name = "txtInterestRecovered" Then
                Calculating = True
                Dim ClsPerq = New ClsSalaryCalculation.Perquisites
                Dim resultsMonth = New ClsSalaryCalculation.Perquisites.PerquisiteInterestFreeConcessionalLoanValuesResults
                ' The outstanding amount from txtMaxMonOut2 is the only month-specific input
                ' passed to the calculation.
                resultsMonth = ClsPerq.CalculateInterestFreePerquisite(txtSBIInterestRate.Text, txtInterestRecovered.Text, CheckNumericValue(txtMaxMonOut2.Text))
                txtMonInt2.Text = resultsMonth.Monthlyinterest
                txtAmoRec2.Text = resultsMonth.Amountrecoveredfromemployee
                txtTP2.Text = resultsMonth.Taxablevalueofperquisite
                Calculating = False
            Else
                ' For example, interest 750 and recovered 250 give a taxable value of 500.
                If Not Calculating Then txtTP2.Text = CheckNumericValue(txtMonInt2.Text) - CheckNumericValue(txtAmoRec2.Text)
            End If
            ' Suffix 2 maps to slot 1. The taxable value in slot 1 is read from txtTP2 after
            ' either branch has set it.
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(1) = CheckNumericValue(txtMonInt2.Text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(1) = CheckNumericValue(txtAmoRec2.Text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(1) = CheckNumericValue(txtMaxMonOut2.Text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(1) = CheckNumericValue(txtTP2.Text)
            ' Recomputes totals with slot 1 updated, as every month's handler does after storing
            ' its values.
            ConcessionalLoanSumFunc()
        End If
    End Sub

End Class
