' Keeps boxes 15 to 24 of a 24-row grid of servant salary, recovered amount and taxable perquisite
' in step with the DomesticServantPerquisiteDetails arrays and with the three column totals. Each
' row has one handler wired to its four boxes. Once IsFormLoaded is True, that handler cleans a
' typed amount and copies the row into the arrays at index row number minus one. It then rewrites
' the row's TP box as salary minus recovery, clears the row's computed flag and calls
' DomesticServantSumFunc to re-add all 24 rows of each column. CheckNumericValue turns non-numeric
' text into 0 wherever a box is read, and EnableDisableControl switches a RadTextBox between
' enabled white and disabled grey. Option Compare Text makes the string equality tests in
' EnableDisableControl case-insensitive.
Option Compare Text
Option Explicit On

Imports GenricClass.clsDomesticServantPerquisite
Imports DataAccessLayer

Partial Public Class frmDomesticServantPerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region "Sub & Functions"

#Region "On Calculation changes, Increment or Decrement on Monthly Arithmetic base"
    ''' <remarks>TP Total, Amount Recovery Total and Salary Total is calculated here</remarks>
    ''' 'Salary Monthly
    Private Sub txtSalary15_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP15.TextChanged, txtSalary15.TextChanged, txtAmoRec15.TextChanged, txtTP15.TextChanged
        ' Nothing runs until IsFormLoaded is True, so text put into these boxes before then
        ' neither reaches the details arrays nor changes the totals.
        If IsFormLoaded = True Then
            ' The NOP box holds a perquisite name, so only the three amount boxes are cleaned.
            ' String.Contains ignores Option Compare Text, so only a sender whose late-bound Name
            ' holds the capitals NOP skips the cleanup. For example, 1e5 passes IsNumeric, but its
            ' lowercase e matches the pattern, so the box becomes 15.
            If Not sender.name.ToString.Contains("NOP") Then
                ' Lowercase letters and every non-word character but the point are removed, and that includes a
                ' comma or minus sign. Anything still not numeric, such as text
                ' with capitals, becomes 0, and an empty box also becomes 0.
                If Not IsNumeric(sender.Text()) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text(), "[a-z]|[^\w.]+") Then sender.Text() = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text(), "[a-z]|[^\w.]+", ""))
            End If

            ' Rewriting sender.Text above raises this handler again with text that is now numeric,
            ' so the nested pass skips the cleanup and runs these steps on the cleaned value.
            ' Index 14 holds row 15; each handler in this file writes index row number minus one.
            DomesticServantPerquisiteDetails.MonthlySalaryToServant(14) = CheckNumericValue(txtSalary15.Text())
            ' The name is stored as typed, with no cleanup, and editing it still re-runs the
            ' amount, flag and total steps below.
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(14) = NOP15.Text()
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(14) = CheckNumericValue(txtAmoRec15.Text())
            ' The TP box is recomputed from salary minus recovery, so anything typed into it is
            ' replaced on the same pass; for salary 5000 and recovery 1200, NonNegativeValue
            ' receives 3800. txtTP15 is in this handler's Handles list, so this assignment can
            ' re-enter the handler, and the nested pass derives the same value from the same two
            ' boxes.
            txtTP15.Text = NonNegativeValue(CheckNumericValue(txtSalary15.Text()) - CheckNumericValue(txtAmoRec15.Text()))
            ' Read back from the box after it was rewritten, so the array holds the same value
            ' that the total will add.
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(14) = CheckNumericValue(txtTP15.Text())
            ' An edit to any of the row's four boxes clears this row's computed flag.
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(14) = False

            ' Called last so the totals read the TP box written just above; it re-adds all 24 rows
            ' rather than adjusting a total by the change.
            DomesticServantSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the row 15 handler, for row 16 at index 15; each later handler repeats them
    ''' with its own boxes and index.
    ''' </summary>
    Private Sub txtSalary16_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP16.TextChanged, txtSalary16.TextChanged, txtAmoRec16.TextChanged, txtTP16.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text()) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text(), "[a-z]|[^\w.]+") Then sender.Text() = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text(), "[a-z]|[^\w.]+", ""))
            End If

            DomesticServantPerquisiteDetails.MonthlySalaryToServant(15) = CheckNumericValue(txtSalary16.Text())
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(15) = NOP16.Text()
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(15) = CheckNumericValue(txtAmoRec16.Text())
            txtTP16.Text = NonNegativeValue(CheckNumericValue(txtSalary16.Text()) - CheckNumericValue(txtAmoRec16.Text()))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(15) = CheckNumericValue(txtTP16.Text())
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(15) = False

            DomesticServantSumFunc()
        End If
    End Sub
    Private Sub txtSalary17_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP17.TextChanged, txtSalary17.TextChanged, txtAmoRec17.TextChanged, txtTP17.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text()) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text(), "[a-z]|[^\w.]+") Then sender.Text() = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text(), "[a-z]|[^\w.]+", ""))
            End If

            DomesticServantPerquisiteDetails.MonthlySalaryToServant(16) = CheckNumericValue(txtSalary17.Text())
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(16) = NOP17.Text()
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(16) = CheckNumericValue(txtAmoRec17.Text())
            txtTP17.Text = NonNegativeValue(CheckNumericValue(txtSalary17.Text()) - CheckNumericValue(txtAmoRec17.Text()))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(16) = CheckNumericValue(txtTP17.Text())
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(16) = False

            DomesticServantSumFunc()
        End If
    End Sub
    Private Sub txtSalary18_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP18.TextChanged, txtSalary18.TextChanged, txtAmoRec18.TextChanged, txtTP18.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text()) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text(), "[a-z]|[^\w.]+") Then sender.Text() = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text(), "[a-z]|[^\w.]+", ""))
            End If

            DomesticServantPerquisiteDetails.MonthlySalaryToServant(17) = CheckNumericValue(txtSalary18.Text())
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(17) = NOP18.Text()
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(17) = CheckNumericValue(txtAmoRec18.Text())
            txtTP18.Text = NonNegativeValue(CheckNumericValue(txtSalary18.Text()) - CheckNumericValue(txtAmoRec18.Text()))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(17) = CheckNumericValue(txtTP18.Text())
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(17) = False

            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' The Handles list names the four boxes in a different order from the handlers above; the
    ''' order does not change which events reach the handler.
    ''' </summary>
    Private Sub txtSalary19_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTP19.TextChanged, txtAmoRec19.TextChanged, txtSalary19.TextChanged, NOP19.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text()) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text(), "[a-z]|[^\w.]+") Then sender.Text() = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text(), "[a-z]|[^\w.]+", ""))
            End If

            DomesticServantPerquisiteDetails.MonthlySalaryToServant(18) = CheckNumericValue(txtSalary19.Text())
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(18) = NOP19.Text()
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(18) = CheckNumericValue(txtAmoRec19.Text())
            txtTP19.Text = NonNegativeValue(CheckNumericValue(txtSalary19.Text()) - CheckNumericValue(txtAmoRec19.Text()))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(18) = CheckNumericValue(txtTP19.Text())
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(18) = False

            DomesticServantSumFunc()
        End If
    End Sub
    Private Sub txtSalary20_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTP20.TextChanged, txtAmoRec20.TextChanged, txtSalary20.TextChanged, NOP20.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text()) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text(), "[a-z]|[^\w.]+") Then sender.Text() = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text(), "[a-z]|[^\w.]+", ""))
            End If

            DomesticServantPerquisiteDetails.MonthlySalaryToServant(19) = CheckNumericValue(txtSalary20.Text())
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(19) = NOP20.Text()
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(19) = CheckNumericValue(txtAmoRec20.Text())
            txtTP20.Text = NonNegativeValue(CheckNumericValue(txtSalary20.Text()) - CheckNumericValue(txtAmoRec20.Text()))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(19) = CheckNumericValue(txtTP20.Text())
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(19) = False

            DomesticServantSumFunc()
        End If
    End Sub
    Private Sub txtSalary21_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTP21.TextChanged, txtAmoRec21.TextChanged, txtSalary21.TextChanged, NOP21.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text()) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text(), "[a-z]|[^\w.]+") Then sender.Text() = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text(), "[a-z]|[^\w.]+", ""))
            End If

            DomesticServantPerquisiteDetails.MonthlySalaryToServant(20) = CheckNumericValue(txtSalary21.Text())
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(20) = NOP21.Text()
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(20) = CheckNumericValue(txtAmoRec21.Text())
            txtTP21.Text = NonNegativeValue(CheckNumericValue(txtSalary21.Text()) - CheckNumericValue(txtAmoRec21.Text()))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(20) = CheckNumericValue(txtTP21.Text())
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(20) = False

            DomesticServantSumFunc()
        End If
    End Sub
    Private Sub txtSalary22_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary22.TextChanged, txtTP22.TextChanged, txtAmoRec22.TextChanged, NOP22.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text()) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text(), "[a-z]|[^\w.]+") Then sender.Text() = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text(), "[a-z]|[^\w.]+", ""))
            End If

            DomesticServantPerquisiteDetails.MonthlySalaryToServant(21) = CheckNumericValue(txtSalary22.Text())
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(21) = NOP22.Text()
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(21) = CheckNumericValue(txtAmoRec22.Text())
            txtTP22.Text = NonNegativeValue(CheckNumericValue(txtSalary22.Text()) - CheckNumericValue(txtAmoRec22.Text()))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(21) = CheckNumericValue(txtTP22.Text())
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(21) = False

            DomesticServantSumFunc()
        End If
    End Sub
    Private Sub txtSalary23_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalary23.TextChanged, txtTP23.TextChanged, txtAmoRec23.TextChanged, NOP23.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text()) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text(), "[a-z]|[^\w.]+") Then sender.Text() = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text(), "[a-z]|[^\w.]+", ""))
            End If

            DomesticServantPerquisiteDetails.MonthlySalaryToServant(22) = CheckNumericValue(txtSalary23.Text())
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(22) = NOP23.Text()
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(22) = CheckNumericValue(txtAmoRec23.Text())
            txtTP23.Text = NonNegativeValue(CheckNumericValue(txtSalary23.Text()) - CheckNumericValue(txtAmoRec23.Text()))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(22) = CheckNumericValue(txtTP23.Text())
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(22) = False

            DomesticServantSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Row 24 fills index 23, the highest slot written by these handlers.
    ''' </summary>
    Private Sub txtSalary24_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTP24.TextChanged, txtAmoRec24.TextChanged, txtSalary24.TextChanged, NOP24.TextChanged
        If IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") Then
                If Not IsNumeric(sender.Text()) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text(), "[a-z]|[^\w.]+") Then sender.Text() = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text(), "[a-z]|[^\w.]+", ""))
            End If

            DomesticServantPerquisiteDetails.MonthlySalaryToServant(23) = CheckNumericValue(txtSalary24.Text())
            DomesticServantPerquisiteDetails.MonthlyPerquisiteName(23) = NOP24.Text()
            DomesticServantPerquisiteDetails.MonthlyAmountRecovered(23) = CheckNumericValue(txtAmoRec24.Text())
            txtTP24.Text = NonNegativeValue(CheckNumericValue(txtSalary24.Text()) - CheckNumericValue(txtAmoRec24.Text()))
            DomesticServantPerquisiteDetails.MonthlyTaxablePerquisite(23) = CheckNumericValue(txtTP24.Text())
            DomesticServantPerquisiteDetails.MonthlyIsPerquisiteComputed(23) = False

            DomesticServantSumFunc()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the three totals from the text of all 24 row boxes, not from the
    ''' DomesticServantPerquisiteDetails arrays, so each total reflects what the boxes currently
    ''' show.
    ''' </summary>
    Public Sub DomesticServantSumFunc()
        ' The Double sum is turned into text on assignment. For example, with 1000 in row 1, 2500
        ' in row 15 and every other box empty or non-numeric, the box shows 3500.
        txtSalaryTotal.Text = CheckNumericValue(txtSalary1.Text()) + CheckNumericValue(txtSalary2.Text()) + _
            CheckNumericValue(txtSalary3.Text()) + CheckNumericValue(txtSalary4.Text()) + _
            CheckNumericValue(txtSalary5.Text()) + CheckNumericValue(txtSalary6.Text()) + _
            CheckNumericValue(txtSalary7.Text()) + CheckNumericValue(txtSalary8.Text()) + _
            CheckNumericValue(txtSalary9.Text()) + CheckNumericValue(txtSalary10.Text()) + _
            CheckNumericValue(txtSalary11.Text()) + CheckNumericValue(txtSalary12.Text()) + _
            CheckNumericValue(txtSalary13.Text()) + CheckNumericValue(txtSalary14.Text()) + _
            CheckNumericValue(txtSalary15.Text()) + CheckNumericValue(txtSalary16.Text()) + _
            CheckNumericValue(txtSalary17.Text()) + CheckNumericValue(txtSalary18.Text()) + _
            CheckNumericValue(txtSalary19.Text()) + CheckNumericValue(txtSalary20.Text()) + _
            CheckNumericValue(txtSalary21.Text()) + CheckNumericValue(txtSalary22.Text()) + _
            CheckNumericValue(txtSalary23.Text()) + CheckNumericValue(txtSalary24.Text())

        ' Recovered amounts are summed with no floor, so this total can exceed the salary total;
        ' the NonNegativeValue step applies only to the per-row TP boxes.
        txtAmoRecTotal.Text = CheckNumericValue(txtAmoRec1.Text()) + CheckNumericValue(txtAmoRec2.Text()) + _
            CheckNumericValue(txtAmoRec3.Text()) + CheckNumericValue(txtAmoRec4.Text()) + _
            CheckNumericValue(txtAmoRec5.Text()) + CheckNumericValue(txtAmoRec6.Text()) + _
            CheckNumericValue(txtAmoRec7.Text()) + CheckNumericValue(txtAmoRec8.Text()) + _
            CheckNumericValue(txtAmoRec9.Text()) + CheckNumericValue(txtAmoRec10.Text()) + _
            CheckNumericValue(txtAmoRec11.Text()) + CheckNumericValue(txtAmoRec12.Text()) + _
            CheckNumericValue(txtAmoRec13.Text()) + CheckNumericValue(txtAmoRec14.Text()) + _
            CheckNumericValue(txtAmoRec15.Text()) + CheckNumericValue(txtAmoRec16.Text()) + _
            CheckNumericValue(txtAmoRec17.Text()) + CheckNumericValue(txtAmoRec18.Text()) + _
            CheckNumericValue(txtAmoRec19.Text()) + CheckNumericValue(txtAmoRec20.Text()) + _
            CheckNumericValue(txtAmoRec21.Text()) + CheckNumericValue(txtAmoRec22.Text()) + _
            CheckNumericValue(txtAmoRec23.Text()) + CheckNumericValue(txtAmoRec24.Text())

        ' This adds the per-row TP boxes instead of subtracting the recovery total from the salary
        ' total, so the result follows whatever NonNegativeValue produced for each row.
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text()) + CheckNumericValue(txtTP2.Text()) + _
            CheckNumericValue(txtTP3.Text()) + CheckNumericValue(txtTP4.Text()) + _
            CheckNumericValue(txtTP5.Text()) + CheckNumericValue(txtTP6.Text()) + _
            CheckNumericValue(txtTP7.Text()) + CheckNumericValue(txtTP8.Text()) + _
            CheckNumericValue(txtTP9.Text()) + CheckNumericValue(txtTP10.Text()) + _
            CheckNumericValue(txtTP11.Text()) + CheckNumericValue(txtTP12.Text()) + _
            CheckNumericValue(txtTP13.Text()) + CheckNumericValue(txtTP14.Text()) + _
            CheckNumericValue(txtTP15.Text()) + CheckNumericValue(txtTP16.Text()) + _
            CheckNumericValue(txtTP17.Text()) + CheckNumericValue(txtTP18.Text()) + _
            CheckNumericValue(txtTP19.Text()) + CheckNumericValue(txtTP20.Text()) + _
            CheckNumericValue(txtTP21.Text()) + CheckNumericValue(txtTP22.Text()) + _
            CheckNumericValue(txtTP23.Text()) + CheckNumericValue(txtTP24.Text())
    End Sub
    ''' <summary>
    ''' strValue has no declared type, so it is taken as Object and text, numbers or Nothing can be
    ''' passed.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue) As Double

        ' IIf evaluates both branches and returns Object, which is then converted to Double using
        ' the current culture's number rules. Numeric text such as 12.5 gives 12.5, while an empty
        ' string, Nothing or letters give 0.
        CheckNumericValue = IIf(IsNumeric(strValue), strValue, 0)

    End Function
    ''' <summary>
    ''' Action is compared with two fixed words, and Option Compare Text lets any letter case match.
    ''' Any other word leaves the box as it was.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            ' The enabled state and the back colour are set together, so the colour shows which
            ' state the box is in.
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' Runs whether or not Action matched. It processes pending window messages so the new
        ' colour paints at once, and queued input and other handlers may run before it returns.
        System.Windows.Forms.Application.DoEvents()
    End Sub
#End Region

#End Region
End Class
