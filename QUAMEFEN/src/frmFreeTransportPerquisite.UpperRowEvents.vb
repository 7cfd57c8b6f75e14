' Keeps eleven rows of transport perquisite inputs in step with the shared
' FreeTransportPerquisiteDetails arrays, using one TextChanged handler per row. Each handler fires
' for any of its row's four text boxes and cleans numeric input in place. It then copies the row's
' amount spent, name, rail/air flag and amount recovered into the array slot one below the row
' number. Next it derives the row's perquisite box as spent minus recovered passed through
' NonNegativeValue, or 0 when the row's rail/air box is checked, stores that box's value and
' clears the row's computed flag. Nothing runs until IsFormLoaded is True, and
' DomesticServantSumFunc is called last, after the row's slots are written.
Partial Public Class frmFreeTransportPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Row 1 writes slot 0. Four boxes share this handler, so sender may be any of them.
    ''' sender.name and sender.Text are resolved by late binding on an Object, not through a typed
    ''' control.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(sender As Object, e As EventArgs) Handles txtSalary1.TextChanged, txtAmoRec1.TextChanged, txtTP1.TextChanged, NOP1.TextChanged
        ' While IsFormLoaded is False, changes to these boxes leave the text, the arrays and
        ' txtTP1 untouched, and this handler does not copy those values later on its own.
        If IsFormLoaded Then
            ' The NOP boxes hold the row's free-text name, so they skip the numeric cleanup and
            ' their text goes into MonthlyPerquisiteName exactly as typed.
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                ' The pattern drops lowercase letters and any run of non-word characters but the point, and that
                ' includes the minus sign. So "12.50" stays "12.50" and
                ' "-300" becomes "300" before CheckNumericValue sees it. Uppercase letters and
                ' underscores stay. Writing sender.Text can raise this same handler again for that
                ' box.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' Every field is read back from the boxes, not only the one in sender, so a single
            ' edit refreshes all of slot 0 from what is currently on screen.
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(0) = CheckNumericValue(txtSalary1.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(0) = NOP1.Text
            ' The rail/air flag is read on each text edit. This handler is not attached to
            ' ChkIsRailAir1, so toggling that box alone does not run it.
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(0) = ChkIsRailAir1.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(0) = CheckNumericValue(txtAmoRec1.Text)
            ' txtTP1 is overwritten on every run, including runs raised by txtTP1 itself, so
            ' anything typed there is replaced. Example: 5000 spent and 1200 recovered give 3800,
            ' which is passed through NonNegativeValue. With the rail/air box checked, the box
            ' becomes 0 whatever was entered. Assigning the text can raise this handler again with
            ' txtTP1 as sender.
            If ChkIsRailAir1.Checked = False Then txtTP1.Text = NonNegativeValue(CheckNumericValue(txtSalary1.Text) - CheckNumericValue(txtAmoRec1.Text)) Else txtTP1.Text = 0
            ' This reads txtTP1 after the assignment above, so the stored value matches what the
            ' box shows. Reading it before that assignment would store the previous result.
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(0) = CheckNumericValue(txtTP1.Text)
            ' The flag is cleared on any edit in the row, including an edit to the name box alone.
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(0) = False
            ' Called only after all six slot 0 values are written, so it sees this row's current
            ' data.
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 2, slot 1. The steps match the row 1 handler with only the control suffix and the index
    ''' changed, so a change to the rule has to be made in all eleven handlers.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(sender As Object, e As EventArgs) Handles txtSalary2.TextChanged, txtAmoRec2.TextChanged, txtTP2.TextChanged, NOP2.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                ' Cleanup example: "1,000" matches the pattern at the comma, so it reaches
                ' CheckNumericValue as "1000", and " 250" loses its space. Plain digits such as
                ' "750" pass IsNumeric, fail the pattern test and are left as they are.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(1) = CheckNumericValue(txtSalary2.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(1) = NOP2.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(1) = ChkIsRailAir2.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(1) = CheckNumericValue(txtAmoRec2.Text)
            ' With ChkIsRailAir2 checked, the Else branch assigns the number 0, which becomes the
            ' text "0" through implicit conversion.
            If ChkIsRailAir2.Checked = False Then txtTP2.Text = NonNegativeValue(CheckNumericValue(txtSalary2.Text) - CheckNumericValue(txtAmoRec2.Text)) Else txtTP2.Text = 0
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(1) = CheckNumericValue(txtTP2.Text)
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(1) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 3, slot 2.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(sender As Object, e As EventArgs) Handles txtSalary3.TextChanged, txtAmoRec3.TextChanged, txtTP3.TextChanged, NOP3.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(2) = CheckNumericValue(txtSalary3.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(2) = NOP3.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(2) = ChkIsRailAir3.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(2) = CheckNumericValue(txtAmoRec3.Text)
            ' Example: 8000 spent with ChkIsRailAir3 checked gives txtTP3 "0" and so a stored
            ' perquisite value of CheckNumericValue("0"). MonthlyAmountSpentByEmployer(2) still
            ' holds the 8000.
            If ChkIsRailAir3.Checked = False Then txtTP3.Text = NonNegativeValue(CheckNumericValue(txtSalary3.Text) - CheckNumericValue(txtAmoRec3.Text)) Else txtTP3.Text = 0
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(2) = CheckNumericValue(txtTP3.Text)
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(2) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 4, slot 3.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(sender As Object, e As EventArgs) Handles txtSalary4.TextChanged, txtAmoRec4.TextChanged, txtTP4.TextChanged, NOP4.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(3) = CheckNumericValue(txtSalary4.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(3) = NOP4.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(3) = ChkIsRailAir4.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(3) = CheckNumericValue(txtAmoRec4.Text)
            ' Spent and recovered go through CheckNumericValue again here rather than reusing the
            ' array values stored just above, so the difference always reflects the current box
            ' text.
            If ChkIsRailAir4.Checked = False Then txtTP4.Text = NonNegativeValue(CheckNumericValue(txtSalary4.Text) - CheckNumericValue(txtAmoRec4.Text)) Else txtTP4.Text = 0
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(3) = CheckNumericValue(txtTP4.Text)
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(3) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 5, slot 4.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(sender As Object, e As EventArgs) Handles txtSalary5.TextChanged, txtAmoRec5.TextChanged, txtTP5.TextChanged, NOP5.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(4) = CheckNumericValue(txtSalary5.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(4) = NOP5.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(4) = ChkIsRailAir5.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(4) = CheckNumericValue(txtAmoRec5.Text)
            ' Typing 900 into txtTP5 with 2000 spent and 500 recovered leaves the box showing what
            ' NonNegativeValue returns for 1500, not the 900 that was typed.
            If ChkIsRailAir5.Checked = False Then txtTP5.Text = NonNegativeValue(CheckNumericValue(txtSalary5.Text) - CheckNumericValue(txtAmoRec5.Text)) Else txtTP5.Text = 0
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(4) = CheckNumericValue(txtTP5.Text)
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(4) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 6, slot 5.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(sender As Object, e As EventArgs) Handles txtSalary6.TextChanged, txtAmoRec6.TextChanged, txtTP6.TextChanged, NOP6.TextChanged
        If IsFormLoaded Then
            ' The test uses And, not AndAlso, so both Contains calls always run. Of the four boxes
            ' wired here, only NOP6 has "NOP" in its name.
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(5) = CheckNumericValue(txtSalary6.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(5) = NOP6.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(5) = ChkIsRailAir6.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(5) = CheckNumericValue(txtAmoRec6.Text)
            If ChkIsRailAir6.Checked = False Then txtTP6.Text = NonNegativeValue(CheckNumericValue(txtSalary6.Text) - CheckNumericValue(txtAmoRec6.Text)) Else txtTP6.Text = 0
            ' Storing from the box ties the array to the text after any re-entrant run raised by
            ' the assignment to txtTP6.
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(5) = CheckNumericValue(txtTP6.Text)
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(5) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 7, slot 6.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(sender As Object, e As EventArgs) Handles txtSalary7.TextChanged, txtAmoRec7.TextChanged, txtTP7.TextChanged, NOP7.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(6) = CheckNumericValue(txtSalary7.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(6) = NOP7.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(6) = ChkIsRailAir7.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(6) = CheckNumericValue(txtAmoRec7.Text)
            ' When spent is below recovered, for example 300 and 400, the difference is -100, and
            ' what NonNegativeValue returns for it is what txtTP7 shows.
            If ChkIsRailAir7.Checked = False Then txtTP7.Text = NonNegativeValue(CheckNumericValue(txtSalary7.Text) - CheckNumericValue(txtAmoRec7.Text)) Else txtTP7.Text = 0
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(6) = CheckNumericValue(txtTP7.Text)
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(6) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 8, slot 7.
    ''' </summary>
    Private Sub txtSalary8_TextChanged(sender As Object, e As EventArgs) Handles txtSalary8.TextChanged, txtAmoRec8.TextChanged, txtTP8.TextChanged, NOP8.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(7) = CheckNumericValue(txtSalary8.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(7) = NOP8.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(7) = ChkIsRailAir8.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(7) = CheckNumericValue(txtAmoRec8.Text)
            ' Assigning txtTP8 here can raise this same handler before the lines below run, so the
            ' nested run writes slot 7 and calls DomesticServantSumFunc first. The outer run then
            ' repeats those writes.
            If ChkIsRailAir8.Checked = False Then txtTP8.Text = NonNegativeValue(CheckNumericValue(txtSalary8.Text) - CheckNumericValue(txtAmoRec8.Text)) Else txtTP8.Text = 0
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(7) = CheckNumericValue(txtTP8.Text)
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(7) = False
            ' This runs on every change in any of the row's four boxes, so DomesticServantSumFunc
            ' can be called several times for one edit when the txtTP8 assignment re-raises the
            ' handler.
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 9, slot 8.
    ''' </summary>
    Private Sub txtSalary9_TextChanged(sender As Object, e As EventArgs) Handles txtSalary9.TextChanged, txtAmoRec9.TextChanged, txtTP9.TextChanged, NOP9.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(8) = CheckNumericValue(txtSalary9.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(8) = NOP9.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(8) = ChkIsRailAir9.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(8) = CheckNumericValue(txtAmoRec9.Text)
            If ChkIsRailAir9.Checked = False Then txtTP9.Text = NonNegativeValue(CheckNumericValue(txtSalary9.Text) - CheckNumericValue(txtAmoRec9.Text)) Else txtTP9.Text = 0
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(8) = CheckNumericValue(txtTP9.Text)
            ' Every row's computed flag is written only as False in these handlers. Nothing here
            ' sets it back to True.
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(8) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 10, slot 9.
    ''' </summary>
    Private Sub txtSalary10_TextChanged(sender As Object, e As EventArgs) Handles txtSalary10.TextChanged, txtAmoRec10.TextChanged, txtTP10.TextChanged, NOP10.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(9) = CheckNumericValue(txtSalary10.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(9) = NOP10.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(9) = ChkIsRailAir10.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(9) = CheckNumericValue(txtAmoRec10.Text)
            ' The derived value depends only on this row's three inputs. No other row's boxes or
            ' slots are read when computing txtTP10.
            If ChkIsRailAir10.Checked = False Then txtTP10.Text = NonNegativeValue(CheckNumericValue(txtSalary10.Text) - CheckNumericValue(txtAmoRec10.Text)) Else txtTP10.Text = 0
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(9) = CheckNumericValue(txtTP10.Text)
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(9) = False
            DomesticServantSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 11, slot 10. This is the highest index these handlers write, so each array they touch
    ''' needs at least eleven slots.
    ''' </summary>
    Private Sub txtSalary11_TextChanged(sender As Object, e As EventArgs) Handles txtSalary11.TextChanged, txtAmoRec11.TextChanged, txtTP11.TextChanged, NOP11.TextChanged
        If IsFormLoaded Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") Then
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            FreeTransportPerquisiteDetails.MonthlyAmountSpentByEmployer(10) = CheckNumericValue(txtSalary11.Text)
            FreeTransportPerquisiteDetails.MonthlyPerquisiteName(10) = NOP11.Text
            FreeTransportPerquisiteDetails.IsRailwayAirlineEmployer(10) = ChkIsRailAir11.Checked
            FreeTransportPerquisiteDetails.MonthlyAmountRecovered(10) = CheckNumericValue(txtAmoRec11.Text)
            If ChkIsRailAir11.Checked = False Then txtTP11.Text = NonNegativeValue(CheckNumericValue(txtSalary11.Text) - CheckNumericValue(txtAmoRec11.Text)) Else txtTP11.Text = 0
            FreeTransportPerquisiteDetails.MonthlyPerquisiteValue(10) = CheckNumericValue(txtTP11.Text)
            FreeTransportPerquisiteDetails.MonthlyIsPerquisiteComputed(10) = False
            ' Like every row, the sum call comes last, after slot 10 holds the values from this
            ' edit.
            DomesticServantSumFunc()
        End If
    End Sub

 End Class
