' Keeps rows 13 to 24 of the perquisite grid in step with the shared AnyOtherPerquisiteDetails2021
' monthly arrays, using one TextChanged handler per row. Each handler cleans a typed amount and
' copies the row's name, type position, amount spent and amount recovered into the slot whose
' index is the row number minus one. It then derives the row's value box from spent minus
' recovered, clears the slot's computed flag and calls OtherSumFunc to refresh the totals. Nothing
' is written until IsFormLoaded is True, so text filled in while the form loads never reaches the
' arrays or the sums.
Imports System.Text.RegularExpressions
Partial Public Class frmAnyOtherPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Row 13 maps to slot 12 of every monthly array. One handler serves all four boxes of the row,
    ''' so whichever box fires, the whole row is re-read and rewritten, not just the field that
    ''' moved.
    ''' </summary>
    Private Sub txtSalary13_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSalary13.TextChanged, NOP13.TextChanged, txtAmoRec13.TextChanged, txtTP13.TextChanged
        ' Code that fills these boxes during loading raises the same TextChanged events. While
        ' IsFormLoaded is False, those events fall straight through.
        If IsFormLoaded = True Then
            ' Name boxes hold free text and are left as typed, so only the amount boxes are
            ' cleaned. The sender is an Object, so its name and Text are resolved at run time.
            ' Uppercase letters and underscores are word characters and survive the replace, so
            ' "12A" reaches CheckNumericValue as "12A".
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' The pattern removes lowercase letters and every non-word character but the point, including
                ' commas and minus signs. For example, "1,250" becomes "1250" and "-300"
                ' becomes "300". Assigning the cleaned text raises TextChanged on the same box
                ' again, and that pass finds nothing left to strip.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' All array writes read the row's controls directly rather than the sender, so the
            ' slot stays complete even when the event came from the name box.
            AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(12) = CheckNumericValue(txtSalary13.Text)
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(12) = NOP13.Text
            ' The stored type id is the drop-down's list position, not an item value, so
            ' reordering the list's items changes what every stored position refers to. The
            ' drop-down's own change event is not handled here, so a new type choice reaches the
            ' slot only when one of the row's boxes next changes.
            AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(12) = ddFacilityProvided13.SelectedIndex
            AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(12) = CheckNumericValue(txtAmoRec13.Text)
            ' The value box is always overwritten from the other two amounts, so anything typed
            ' into it is replaced. For example, spent 5000 and recovered 1200 give 3800, which is
            ' passed to NonNegativeValue. This write raises TextChanged into this same handler,
            ' and that nested pass recomputes the same difference from unchanged inputs.
            txtTP13.Text = NonNegativeValue(CheckNumericValue(txtSalary13.Text) - CheckNumericValue(txtAmoRec13.Text))
            ' The value is read back from the box rather than taken from the difference, so the
            ' array holds exactly the text shown after NonNegativeValue and CheckNumericValue.
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(12) = CheckNumericValue(txtTP13.Text)
            ' Every edit clears this slot's computed flag, whatever it held before.
            AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(12) = False
            ' This call comes last, after every field of the slot holds the new row, so the totals
            ' include this change. Calling it earlier would sum the previous contents of slot 12.
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 14 writes slot 13. The offset of one between the box suffix and the array index holds
    ''' for every handler here, from 13 to 24.
    ''' </summary>
    Private Sub txtSalary14_TextChanged(sender As System.Object, e As System.EventArgs) Handles NOP14.TextChanged, txtSalary14.TextChanged, txtAmoRec14.TextChanged, txtTP14.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' For example, "2,400.50" passes IsNumeric but matches the pattern on the comma,
                ' so it is cleaned to "2400.50" before CheckNumericValue sees it.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(13) = CheckNumericValue(txtSalary14.Text)
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(13) = NOP14.Text
            AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(13) = ddFacilityProvided14.SelectedIndex
            AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(13) = CheckNumericValue(txtAmoRec14.Text)
            ' Equal amounts, such as 800 spent and 800 recovered, give a difference of 0 for slot
            ' 13.
            txtTP14.Text = NonNegativeValue(CheckNumericValue(txtSalary14.Text) - CheckNumericValue(txtAmoRec14.Text))
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(13) = CheckNumericValue(txtTP14.Text)
            AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(13) = False
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 15 writes slot 14.
    ''' </summary>
    Private Sub txtSalary15_TextChanged(sender As System.Object, e As System.EventArgs) Handles NOP15.TextChanged, txtSalary15.TextChanged, txtAmoRec15.TextChanged, txtTP15.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' When cleaning changes the text, the nested TextChanged call finishes the whole
                ' row update and OtherSumFunc first. The outer call then repeats them with the
                ' cleaned text, so one keystroke can sum twice.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(14) = CheckNumericValue(txtSalary15.Text)
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(14) = NOP15.Text
            AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(14) = ddFacilityProvided15.SelectedIndex
            AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(14) = CheckNumericValue(txtAmoRec15.Text)
            ' A recovery larger than the spend, such as 1000 against 600, hands -400 to
            ' NonNegativeValue before anything is shown.
            txtTP15.Text = NonNegativeValue(CheckNumericValue(txtSalary15.Text) - CheckNumericValue(txtAmoRec15.Text))
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(14) = CheckNumericValue(txtTP15.Text)
            AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(14) = False
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 16 writes slot 15.
    ''' </summary>
    Private Sub txtSalary16_TextChanged(sender As System.Object, e As System.EventArgs) Handles NOP16.TextChanged, txtSalary16.TextChanged, txtAmoRec16.TextChanged, txtTP16.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' The amount spent is read from txtSalary16, the box that the Handles clause lists
            ' among the row's four.
            AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(15) = CheckNumericValue(txtSalary16.Text)
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(15) = NOP16.Text
            AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(15) = ddFacilityProvided16.SelectedIndex
            AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(15) = CheckNumericValue(txtAmoRec16.Text)
            ' If only NOP16 changed, the amounts are unchanged, so this recomputes the same value
            ' and rewrites the same slot.
            txtTP16.Text = NonNegativeValue(CheckNumericValue(txtSalary16.Text) - CheckNumericValue(txtAmoRec16.Text))
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(15) = CheckNumericValue(txtTP16.Text)
            AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(15) = False
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 17 writes slot 16.
    ''' </summary>
    Private Sub txtSalary17_TextChanged(sender As System.Object, e As System.EventArgs) Handles NOP17.TextChanged, txtSalary17.TextChanged, txtAmoRec17.TextChanged, txtTP17.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(16) = CheckNumericValue(txtSalary17.Text)
            ' A name edit still runs the full update and OtherSumFunc, because name boxes share
            ' this handler with the amount boxes.
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(16) = NOP17.Text
            AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(16) = ddFacilityProvided17.SelectedIndex
            AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(16) = CheckNumericValue(txtAmoRec17.Text)
            ' For example, spent 1500 and recovered 250 give 1250 for slot 16.
            txtTP17.Text = NonNegativeValue(CheckNumericValue(txtSalary17.Text) - CheckNumericValue(txtAmoRec17.Text))
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(16) = CheckNumericValue(txtTP17.Text)
            AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(16) = False
            OtherSumFunc()
        End If
    End Sub


    ''' <summary>
    ''' Row 18 writes slot 17.
    ''' </summary>
    Private Sub txtSalary18_TextChanged(sender As System.Object, e As System.EventArgs) Handles NOP18.TextChanged, txtSalary18.TextChanged, txtAmoRec18.TextChanged, txtTP18.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' If this row's controls are renamed, the Handles list and the name tests above must
            ' keep matching, or a name box would be cleaned as an amount.
            AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(17) = CheckNumericValue(txtSalary18.Text)
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(17) = NOP18.Text
            AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(17) = ddFacilityProvided18.SelectedIndex
            AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(17) = CheckNumericValue(txtAmoRec18.Text)
            ' For example, spent 2000.75 and recovered 0.75 give 2000 for slot 17.
            txtTP18.Text = NonNegativeValue(CheckNumericValue(txtSalary18.Text) - CheckNumericValue(txtAmoRec18.Text))
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(17) = CheckNumericValue(txtTP18.Text)
            AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(17) = False
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 19 writes slot 18. The order of events in the Handles list does not matter, because
    ''' every source runs the same steps.
    ''' </summary>
    Private Sub txtSalary19_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTP19.TextChanged, txtAmoRec19.TextChanged, txtSalary19.TextChanged, NOP19.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(18) = CheckNumericValue(txtSalary19.Text)
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(18) = NOP19.Text
            AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(18) = ddFacilityProvided19.SelectedIndex
            AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(18) = CheckNumericValue(txtAmoRec19.Text)
            ' For example, spent 3200 and recovered 700 give 2500 for slot 18.
            txtTP19.Text = NonNegativeValue(CheckNumericValue(txtSalary19.Text) - CheckNumericValue(txtAmoRec19.Text))
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(18) = CheckNumericValue(txtTP19.Text)
            AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(18) = False
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 20 writes slot 19.
    ''' </summary>
    Private Sub txtSalary20_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTP20.TextChanged, txtAmoRec20.TextChanged, txtSalary20.TextChanged, NOP20.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(19) = CheckNumericValue(txtSalary20.Text)
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(19) = NOP20.Text
            AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(19) = ddFacilityProvided20.SelectedIndex
            AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(19) = CheckNumericValue(txtAmoRec20.Text)
            ' For example, spent 450 and recovered 50 give 400 for slot 19.
            txtTP20.Text = NonNegativeValue(CheckNumericValue(txtSalary20.Text) - CheckNumericValue(txtAmoRec20.Text))
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(19) = CheckNumericValue(txtTP20.Text)
            AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(19) = False
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 21 writes slot 20.
    ''' </summary>
    Private Sub txtSalary21_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTP21.TextChanged, txtAmoRec21.TextChanged, txtSalary21.TextChanged, NOP21.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(20) = CheckNumericValue(txtSalary21.Text)
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(20) = NOP21.Text
            AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(20) = ddFacilityProvided21.SelectedIndex
            AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(20) = CheckNumericValue(txtAmoRec21.Text)
            ' For example, spent 10000 and recovered 2500 give 7500 for slot 20.
            txtTP21.Text = NonNegativeValue(CheckNumericValue(txtSalary21.Text) - CheckNumericValue(txtAmoRec21.Text))
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(20) = CheckNumericValue(txtTP21.Text)
            AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(20) = False
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 22 writes slot 21.
    ''' </summary>
    Private Sub txtSalary22_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSalary22.TextChanged, txtTP22.TextChanged, txtAmoRec22.TextChanged, NOP22.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(21) = CheckNumericValue(txtSalary22.Text)
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(21) = NOP22.Text
            AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(21) = ddFacilityProvided22.SelectedIndex
            AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(21) = CheckNumericValue(txtAmoRec22.Text)
            ' For example, spent 600 and recovered 600.50 give -0.50, which is passed to
            ' NonNegativeValue for slot 21.
            txtTP22.Text = NonNegativeValue(CheckNumericValue(txtSalary22.Text) - CheckNumericValue(txtAmoRec22.Text))
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(21) = CheckNumericValue(txtTP22.Text)
            AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(21) = False
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 23 writes slot 22.
    ''' </summary>
    Private Sub txtSalary23_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSalary23.TextChanged, txtTP23.TextChanged, txtAmoRec23.TextChanged, NOP23.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(22) = CheckNumericValue(txtSalary23.Text)
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(22) = NOP23.Text
            AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(22) = ddFacilityProvided23.SelectedIndex
            AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(22) = CheckNumericValue(txtAmoRec23.Text)
            ' For example, spent 999 and recovered 99 give 900 for slot 22.
            txtTP23.Text = NonNegativeValue(CheckNumericValue(txtSalary23.Text) - CheckNumericValue(txtAmoRec23.Text))
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(22) = CheckNumericValue(txtTP23.Text)
            AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(22) = False
            OtherSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 24 writes slot 23, the highest index written by any handler here.
    ''' </summary>
    Private Sub txtSalary24_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTP24.TextChanged, txtAmoRec24.TextChanged, txtSalary24.TextChanged, NOP24.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            AnyOtherPerquisiteDetails2021.MonthlyAmountSpentByEmployer(23) = CheckNumericValue(txtSalary24.Text)
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteName(23) = NOP24.Text
            AnyOtherPerquisiteDetails2021.MonthlyOtherPerquisiteTypeId(23) = ddFacilityProvided24.SelectedIndex
            AnyOtherPerquisiteDetails2021.MonthlyAmountRecoveredFromEmployee(23) = CheckNumericValue(txtAmoRec24.Text)
            ' For example, spent 7000 and recovered 1000 give 6000 for slot 23.
            txtTP24.Text = NonNegativeValue(CheckNumericValue(txtSalary24.Text) - CheckNumericValue(txtAmoRec24.Text))
            AnyOtherPerquisiteDetails2021.MonthlyPerquisiteValue(23) = CheckNumericValue(txtTP24.Text)
            AnyOtherPerquisiteDetails2021.MonthlyIsPerquisiteComputed(23) = False
            ' The totals are refreshed after slot 23 changes, just as after every other row.
            OtherSumFunc()
        End If
    End Sub

End Class
