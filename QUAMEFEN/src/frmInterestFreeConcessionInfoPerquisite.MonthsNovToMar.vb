' Keeps the taxable-perquisite grid in step for the last five monthly rows (rows 8 to 12) of a
' twelve-row loan table. Each row's handler cleans the edited box. When the outstanding balance
' changes, it asks the salary-calculation Perquisites class for monthly interest, recovered amount
' and taxable value; otherwise it recomputes taxable value as interest minus recovered. It then
' copies the row into zero-based slot N−1 of the LoanFreeConcessionInfoPerquisiteDetails arrays
' and calls ConcessionalLoanSumFunc to refresh the column totals. The shared Calculating flag
' stops the handler's own writes from replacing the computed taxable value. Option Compare Text
' makes the string = tests below case-insensitive.
Option Compare Text
Imports System.Text.RegularExpressions
Partial Public Class frmInterestFreeConcessionInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' One handler serves all three editable boxes of row 8. Because sender is typed Object, Text
    ''' and name are read through late binding. The taxable box txtTP8 is written here but is not
    ''' one of the boxes this handler listens to.
    ''' </summary>
    Private Sub txtMonInt8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMonInt8.TextChanged, txtMaxMonOut8.TextChanged, txtAmoRec8.TextChanged
        ' Nothing runs until IsFormLoaded is set, so text assigned while the form is being
        ' populated neither triggers a calculation nor writes the arrays.
        If (IsFormLoaded) Then
            ' An emptied box becomes "0". That assignment itself raises TextChanged, so a nested
            ' pass runs with "0" before this outer pass continues with the same text.
            If sender.Text = "" Then
                sender.Text = "0"
            End If

            ' Removes runs of letters that follow a character other than '@' or '.'. Assigning
            ' the result raises TextChanged again.
            sender.Text = Regex.Replace(sender.Text, "(?<=[^@\.])[a-z-A-Z]+", "")
            ' Only an edit to row 8's maximum outstanding balance, or a sender named
            ' txtInterestRecovered, triggers the full calculation. Edits to interest or recovered
            ' go to the subtraction branch instead.
            If sender.name = "txtMaxMonOut8" Or sender.name = "txtInterestRecovered" Then
                ' Set before the three assignments below. Each assignment re-enters this handler,
                ' and with Calculating True the re-entry skips the subtraction, so the computed
                ' taxable value stays. The flag is cleared once they finish, so later interest or
                ' recovered edits take the subtraction.
                Calculating = True
                Dim clsInterestFree As New DataAccessLayer.ClsSalaryCalculation.Perquisites
                Dim PerquisiteResults As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteInterestFreeConcessionalLoanValuesResults
                ' The rate and recovered-interest boxes are passed as raw text, while the
                ' outstanding balance goes through CheckNumericValue first. The result object
                ' created on the line above is replaced by the returned one.
                PerquisiteResults = clsInterestFree.CalculateInterestFreePerquisite(txtSBIInterestRate.Text, txtInterestRecovered.Text, CheckNumericValue(txtMaxMonOut8.Text))
                ' Writing the interest and recovered boxes re-enters this handler with those boxes
                ' as sender. Each nested pass skips both branches but still stores the row and
                ' reruns the totals. The outer pass's stores at the end then pick up the final
                ' taxable value.
                txtMonInt8.Text = PerquisiteResults.Monthlyinterest
                txtAmoRec8.Text = PerquisiteResults.Amountrecoveredfromemployee
                txtTP8.Text = PerquisiteResults.Taxablevalueofperquisite
                Calculating = False

            ElseIf (Not Calculating) Then
                ' Example: interest 500 and recovered 200 give a taxable value of 300. A recovered
                ' amount above the interest gives a negative value, because no floor is applied
                ' here.
                txtTP8.Text = CheckNumericValue(txtMonInt8.Text) - CheckNumericValue(txtAmoRec8.Text)
            End If
            ' Row 8 maps to index 7 because the arrays are zero-based, one slot per month row.
            ' They are refreshed on every pass, nested ones included.
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(7) = CheckNumericValue(txtMonInt8.text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(7) = CheckNumericValue(txtAmoRec8.text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(7) = CheckNumericValue(txtMaxMonOut8.text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(7) = CheckNumericValue(txtTP8.text)
            ' Totals are recomputed from the text boxes themselves, not from the arrays just
            ' written.
            ConcessionalLoanSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same logic as row 8, bound to row 9's boxes and array index 8.
    ''' </summary>
    Private Sub txtMonInt9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMonInt9.TextChanged, txtMaxMonOut9.TextChanged, txtAmoRec9.TextChanged
        If (IsFormLoaded) Then
            If sender.Text = "" Then
                sender.Text = "0"
            End If

            ' Worked examples: "12abc" becomes "12". "abc" becomes "a", because the first letter
            ' has no preceding character to satisfy the lookbehind. The class also contains '-',
            ' so "5-3" becomes "53", while a leading "-5" is kept.
            sender.Text = Regex.Replace(sender.Text, "(?<=[^@\.])[a-z-A-Z]+", "")
            If sender.name = "txtMaxMonOut9" Or sender.name = "txtInterestRecovered" Then
                Calculating = True
                Dim clsInterestFree As New DataAccessLayer.ClsSalaryCalculation.Perquisites
                Dim PerquisiteResults As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteInterestFreeConcessionalLoanValuesResults
                ' Row 9's own balance box feeds the calculation. The rate and recovered-interest
                ' inputs are the same form-wide boxes that every row passes in.
                PerquisiteResults = clsInterestFree.CalculateInterestFreePerquisite(txtSBIInterestRate.Text, txtInterestRecovered.Text, CheckNumericValue(txtMaxMonOut9.Text))
                txtMonInt9.Text = PerquisiteResults.Monthlyinterest
                txtAmoRec9.Text = PerquisiteResults.Amountrecoveredfromemployee
                txtTP9.Text = PerquisiteResults.Taxablevalueofperquisite
                Calculating = False
            ElseIf (Not Calculating) Then
                ' Runs only for an edit outside the calculation, so a typed interest or recovered
                ' amount for row 9 recomputes its taxable value directly.
                txtTP9.Text = CheckNumericValue(txtMonInt9.Text) - CheckNumericValue(txtAmoRec9.Text)
            End If
            ' Row 9 occupies index 8 in each of the four arrays.
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(8) = CheckNumericValue(txtMonInt9.text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(8) = CheckNumericValue(txtAmoRec9.text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(8) = CheckNumericValue(txtMaxMonOut9.text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(8) = CheckNumericValue(txtTP9.text)
            ConcessionalLoanSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for row 10, stored at index 9. As in row 8, Calculating must be True before the
    ''' three result boxes are written, or the nested passes would overwrite the computed taxable
    ''' value with interest minus recovered.
    ''' </summary>
    Private Sub txtMonInt10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMonInt10.TextChanged, txtMaxMonOut10.TextChanged, txtAmoRec10.TextChanged
        If (IsFormLoaded) Then
            If sender.Text = "" Then
                sender.Text = "0"
            End If

            sender.Text = Regex.Replace(sender.Text, "(?<=[^@\.])[a-z-A-Z]+", "")
            If sender.name = "txtMaxMonOut10" Or sender.name = "txtInterestRecovered" Then

                Calculating = True
                Dim clsInterestFree As New DataAccessLayer.ClsSalaryCalculation.Perquisites
                Dim PerquisiteResults As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteInterestFreeConcessionalLoanValuesResults
                PerquisiteResults = clsInterestFree.CalculateInterestFreePerquisite(txtSBIInterestRate.Text, txtInterestRecovered.Text, CheckNumericValue(txtMaxMonOut10.Text))
                txtMonInt10.Text = PerquisiteResults.Monthlyinterest
                txtAmoRec10.Text = PerquisiteResults.Amountrecoveredfromemployee
                txtTP10.Text = PerquisiteResults.Taxablevalueofperquisite
                Calculating = False
            ElseIf (Not Calculating) Then
                txtTP10.Text = CheckNumericValue(txtMonInt10.Text) - CheckNumericValue(txtAmoRec10.Text)
            End If
            ' Row 10 maps to index 9.
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(9) = CheckNumericValue(txtMonInt10.text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(9) = CheckNumericValue(txtAmoRec10.text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(9) = CheckNumericValue(txtMaxMonOut10.text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(9) = CheckNumericValue(txtTP10.text)
            ConcessionalLoanSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 11 version of the same handler, stored at index 10.
    ''' </summary>
    Private Sub txtMonInt11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMonInt11.TextChanged, txtMaxMonOut11.TextChanged, txtAmoRec11.TextChanged
        If (IsFormLoaded) Then
            If sender.Text = "" Then
                sender.Text = "0"
            End If

            sender.Text = Regex.Replace(sender.Text, "(?<=[^@\.])[a-z-A-Z]+", "")
            If sender.name = "txtMaxMonOut11" Or sender.name = "txtInterestRecovered" Then
                Calculating = True
                Dim clsInterestFree As New DataAccessLayer.ClsSalaryCalculation.Perquisites
                Dim PerquisiteResults As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteInterestFreeConcessionalLoanValuesResults
                PerquisiteResults = clsInterestFree.CalculateInterestFreePerquisite(txtSBIInterestRate.Text, txtInterestRecovered.Text, CheckNumericValue(txtMaxMonOut11.Text))
                txtMonInt11.Text = PerquisiteResults.Monthlyinterest
                txtAmoRec11.Text = PerquisiteResults.Amountrecoveredfromemployee
                txtTP11.Text = PerquisiteResults.Taxablevalueofperquisite
                Calculating = False
            ElseIf (Not Calculating) Then
                txtTP11.Text = CheckNumericValue(txtMonInt11.Text) - CheckNumericValue(txtAmoRec11.Text)
            End If
            ' Index 10 holds row 11.
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(10) = CheckNumericValue(txtMonInt11.text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(10) = CheckNumericValue(txtAmoRec11.text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(10) = CheckNumericValue(txtMaxMonOut11.text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(10) = CheckNumericValue(txtTP11.text)
            ConcessionalLoanSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 12 version, the last row, stored at index 11, which is the highest slot these handlers
    ''' write.
    ''' </summary>
    Private Sub txtMonInt12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMonInt12.TextChanged, txtMaxMonOut12.TextChanged, txtAmoRec12.TextChanged
        If (IsFormLoaded) Then
            If sender.Text = "" Then
                sender.Text = "0"
            End If

            sender.Text = Regex.Replace(sender.Text, "(?<=[^@\.])[a-z-A-Z]+", "")
            If sender.name = "txtMaxMonOut12" Or sender.name = "txtInterestRecovered" Then
                Calculating = True
                Dim clsInterestFree As New DataAccessLayer.ClsSalaryCalculation.Perquisites
                Dim PerquisiteResults As New DataAccessLayer.ClsSalaryCalculation.Perquisites.PerquisiteInterestFreeConcessionalLoanValuesResults
                PerquisiteResults = clsInterestFree.CalculateInterestFreePerquisite(txtSBIInterestRate.Text, txtInterestRecovered.Text, CheckNumericValue(txtMaxMonOut12.Text))
                txtMonInt12.Text = PerquisiteResults.Monthlyinterest
                txtAmoRec12.Text = PerquisiteResults.Amountrecoveredfromemployee
                txtTP12.Text = PerquisiteResults.Taxablevalueofperquisite
                Calculating = False
            ElseIf (Not Calculating) Then
                txtTP12.Text = CheckNumericValue(txtMonInt12.Text) - CheckNumericValue(txtAmoRec12.Text)
            End If
            ' Row 12 maps to index 11.
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMonthlyInterest(11) = CheckNumericValue(txtMonInt12.text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyInterestRecovered(11) = CheckNumericValue(txtAmoRec12.text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyMaxMonthlyOutstanding(11) = CheckNumericValue(txtMaxMonOut12.text)
            LoanFreeConcessionInfoPerquisiteDetails.MonthlyPerquisiteValue(11) = CheckNumericValue(txtTP12.text)
            ConcessionalLoanSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Public, so other code can refresh the four total boxes. It rereads all twelve rows of each
    ''' column on every call, so the totals stay right whichever row changed.
    ''' </summary>
    Public Sub ConcessionalLoanSumFunc()
        ' Each sum is numeric and is converted back to text on assignment. The total boxes are not
        ' among the boxes these handlers listen to, so writing them does not re-enter a handler.
        txtMaxMonOutTotal.Text = CheckNumericValue(txtMaxMonOut1.Text) + CheckNumericValue(txtMaxMonOut2.Text) + CheckNumericValue(txtMaxMonOut3.Text) + CheckNumericValue(txtMaxMonOut4.Text) + CheckNumericValue(txtMaxMonOut5.Text) + CheckNumericValue(txtMaxMonOut6.Text) + CheckNumericValue(txtMaxMonOut7.Text) + CheckNumericValue(txtMaxMonOut8.Text) + CheckNumericValue(txtMaxMonOut9.Text) + CheckNumericValue(txtMaxMonOut10.Text) + CheckNumericValue(txtMaxMonOut11.Text) + CheckNumericValue(txtMaxMonOut12.Text)
        txtMonthlyInterestTotal.Text = CheckNumericValue(txtMonInt1.Text) + CheckNumericValue(txtMonInt2.Text) + CheckNumericValue(txtMonInt3.Text) + CheckNumericValue(txtMonInt4.Text) + CheckNumericValue(txtMonInt5.Text) + CheckNumericValue(txtMonInt6.Text) + CheckNumericValue(txtMonInt7.Text) + CheckNumericValue(txtMonInt8.Text) + CheckNumericValue(txtMonInt9.Text) + CheckNumericValue(txtMonInt10.Text) + CheckNumericValue(txtMonInt11.Text) + CheckNumericValue(txtMonInt12.Text)
        txtAmoRecTotal.Text = CheckNumericValue(txtAmoRec1.Text) + CheckNumericValue(txtAmoRec2.Text) + CheckNumericValue(txtAmoRec3.Text) + CheckNumericValue(txtAmoRec4.Text) + CheckNumericValue(txtAmoRec5.Text) + CheckNumericValue(txtAmoRec6.Text) + CheckNumericValue(txtAmoRec7.Text) + CheckNumericValue(txtAmoRec8.Text) + CheckNumericValue(txtAmoRec9.Text) + CheckNumericValue(txtAmoRec10.Text) + CheckNumericValue(txtAmoRec11.Text) + CheckNumericValue(txtAmoRec12.Text)
        ' Sums the txtTP boxes as they stand, so each row counts with whichever value was last set
        ' for it, calculated or subtracted, negative rows included.
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) + CheckNumericValue(txtTP4.Text) + CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) + CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + CheckNumericValue(txtTP9.Text) + CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text)
    End Sub

End Class
