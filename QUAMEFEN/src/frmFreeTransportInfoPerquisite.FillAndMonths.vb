' Keeps twelve monthly rows of employer spending, amount recovered, taxable figure and a rail/air
' checkbox in step with one shared details object, FreeTransportInfoPerquisiteDetails.
' FreeTransportInfoFill builds that object from ParentRefID, the current user and PerquisiteName,
' then copies its arrays into the row controls, with array index n going to the controls numbered
' n+1. The per-row TextChanged handlers go the other way: they clean the edited box, write the row
' back into the same object, recompute the taxable box and call FreeTransportInfoSumFunc. The
' handlers index the object directly, so it must exist before any of them runs with IsFormLoaded
' True. Option Compare Text makes string = comparisons here case-insensitive.
Option Compare Text

Imports System.Text.RegularExpressions

Partial Public Class frmFreeTransportInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Turns any value into a Double, falling back to 0 whenever VB's IsNumeric rejects it. Empty
    ''' text, Nothing and "12A" all give 0, while "3800" gives 3800. IIf evaluates both branches,
    ''' but strValue is only converted to Double by the implicit return conversion, so the
    ''' non-numeric case never reaches that conversion.
    ''' </summary>
    Function CheckNumericValue(ByVal strValue As Object) As Double
        Return IIf(IsNumeric(strValue) = True, strValue, 0)
    End Function

    ''' <summary>
    ''' Action is compared under Option Compare Text, so "enabled" or "DISABLED" also match. Any
    ''' other string leaves the box as it was.
    ''' </summary>
    Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' Runs even when Action matched neither value. It pumps pending window messages, so the
        ' colour change paints before the caller carries on.
        Application.DoEvents()
    End Sub

    Sub FreeTransportInfoFill()
        ' Trim plus text comparison means a blank or all-space name skips the load, leaving the
        ' current object and boxes untouched.
        If PerquisiteName.Trim = "" Then Exit Sub
        ' The row handlers write into whatever instance this field holds when they run, so from
        ' here on they update this new object.
        FreeTransportInfoPerquisiteDetails = New DataAccessLayer.ClsClientFreeTransportInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
        ' Numbers reach the Text properties through implicit conversion. Each assignment raises
        ' that box's TextChanged handler, which does its work only while IsFormLoaded is True.
        txtSalary1.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(0)
        txtAmoRec1.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(0)
        txtTP1.Text = FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(0)
        ' A stored 0 clears the checkbox, and any non-zero value of either sign ticks it.
        ChkIsRailAir1.Checked = IIf(FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(0) = 0, False, True)

        txtSalary2.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(1)
        txtAmoRec2.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(1)
        txtTP2.Text = FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(1)
        ChkIsRailAir2.Checked = IIf(FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(1) = 0, False, True)

        txtSalary3.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(2)
        txtAmoRec3.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(2)
        txtTP3.Text = FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(2)
        ChkIsRailAir3.Checked = IIf(FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(2) = 0, False, True)

        txtSalary4.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(3)
        txtAmoRec4.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(3)
        txtTP4.Text = FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(3)
        ChkIsRailAir4.Checked = IIf(FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(3) = 0, False, True)

        txtSalary5.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(4)
        txtAmoRec5.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(4)
        txtTP5.Text = FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(4)
        ChkIsRailAir5.Checked = IIf(FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(4) = 0, False, True)

        txtSalary6.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(5)
        txtAmoRec6.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(5)
        txtTP6.Text = FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(5)
        ChkIsRailAir6.Checked = IIf(FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(5) = 0, False, True)

        txtSalary7.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(6)
        txtAmoRec7.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(6)
        txtTP7.Text = FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(6)
        ChkIsRailAir7.Checked = IIf(FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(6) = 0, False, True)

        txtSalary8.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(7)
        txtAmoRec8.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(7)
        txtTP8.Text = FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(7)
        ChkIsRailAir8.Checked = IIf(FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(7) = 0, False, True)

        txtSalary9.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(8)
        txtAmoRec9.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(8)
        txtTP9.Text = FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(8)
        ChkIsRailAir9.Checked = IIf(FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(8) = 0, False, True)

        txtSalary10.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(9)
        txtAmoRec10.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(9)
        txtTP10.Text = FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(9)
        ChkIsRailAir10.Checked = IIf(FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(9) = 0, False, True)

        txtSalary11.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(10)
        txtAmoRec11.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(10)
        txtTP11.Text = FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(10)
        ChkIsRailAir11.Checked = IIf(FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(10) = 0, False, True)

        txtSalary12.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(11)
        txtAmoRec12.Text = FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(11)
        txtTP12.Text = FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(11)
        ChkIsRailAir12.Checked = IIf(FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(11) = 0, False, True)
        ' Called once, after all twelve rows are in place.
        FreeTransportInfoSumFunc()
    End Sub
    ''' <summary>
    ''' Shared by the three boxes of month 1, which is array index 0. Whichever box changes, the
    ''' whole row is re-read, stored and recomputed. Because txtTP1 is one of the senders, anything
    ''' typed into it is replaced by the recomputed figure.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(sender As Object, e As EventArgs) Handles txtTP1.TextChanged, txtAmoRec1.TextChanged, txtSalary1.TextChanged
        If IsFormLoaded = True Then
            ' Controls whose names contain NOP or ChkIsRailAir keep their text as entered. For
            ' every other sender, lowercase letters and every run of non-word characters but the point are
            ' removed. A minus sign goes too, so "-12.50" becomes 12.5. If
            ' anything non-numeric is left, the box is reset to 0.
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            ' Blank or unparseable boxes are stored as 0 through CheckNumericValue.
            FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(0) = CheckNumericValue(txtSalary1.Text)
            FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(0) = CheckNumericValue(txtAmoRec1.Text)
            ' The tick state is copied here, but the checkbox is not in the Handles list. Ticking
            ' it alone changes nothing until one of the row's three text boxes changes.
            FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(0) = ChkIsRailAir1.Checked
            ' For example, salary 5000 and recovered 1200 with the box unticked passes 3800 to
            ' NonNegativeValue, and its result goes into txtTP1. When ticked, the row is 0
            ' whatever the amounts.
            If ChkIsRailAir1.Checked = False Then
                ' Writing txtTP1.Text raises this same handler again, nested inside this run. The
                ' nested run reads the same salary and recovered boxes, so it arrives at the same
                ' figure.
                txtTP1.Text = NonNegativeValue(CheckNumericValue(txtSalary1.Text) - CheckNumericValue(txtAmoRec1.Text))
            Else
                txtTP1.Text = 0
            End If
            ' Read back from the box rather than taken from the computed value, so the object
            ' holds exactly what txtTP1 shows after any nested run.
            FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(0) = CheckNumericValue(txtTP1.Text)
            FreeTransportInfoSumFunc()
        End If
    End Sub


    ''' <summary>
    ''' Months 2 to 7 each repeat the month 1 steps, with the array index one below the control
    ''' number. Here that index is 1.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(sender As Object, e As EventArgs) Handles txtTP2.TextChanged, txtAmoRec2.TextChanged, txtSalary2.TextChanged
        If Me.IsFormLoaded = True Then
            ' sender.name is late-bound, and String.Contains is case-sensitive despite Option
            ' Compare Text. The regex [a-z] is case-sensitive too, so "12a" becomes 12 but "12A"
            ' is reset to 0. Commas and spaces are stripped, so "1,000" becomes 1000.
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(1) = CheckNumericValue(txtSalary2.Text)
            FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(1) = CheckNumericValue(txtAmoRec2.Text)
            FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(1) = ChkIsRailAir2.Checked
            If ChkIsRailAir2.Checked = False Then
                ' With salary 800 and recovered 1000, the difference is -200, and that value goes
                ' through NonNegativeValue before it is shown.
                txtTP2.Text = NonNegativeValue(CheckNumericValue(txtSalary2.Text) - CheckNumericValue(txtAmoRec2.Text))
            Else
                ' Assigning the Integer 0 leaves the box showing "0", which CheckNumericValue then
                ' stores as 0.
                txtTP2.Text = 0
            End If
            ' Must follow the txtTP2 assignment so that the stored figure matches the recomputed
            ' box.
            FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(1) = CheckNumericValue(txtTP2.Text)
            ' Runs only after index 1 is fully updated, so the sum sees the whole row.
            FreeTransportInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Month 3, array index 2.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(sender As Object, e As EventArgs) Handles txtTP3.TextChanged, txtAmoRec3.TextChanged, txtSalary3.TextChanged
        If Me.IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(2) = CheckNumericValue(txtSalary3.Text)
            FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(2) = CheckNumericValue(txtAmoRec3.Text)
            FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(2) = ChkIsRailAir3.Checked
            ' Same choice as month 1: the tick zeroes the taxable figure, and no tick uses salary
            ' minus recovered.
            If ChkIsRailAir3.Checked = False Then
                txtTP3.Text = NonNegativeValue(CheckNumericValue(txtSalary3.Text) - CheckNumericValue(txtAmoRec3.Text))
            Else
                txtTP3.Text = 0
            End If
            FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(2) = CheckNumericValue(txtTP3.Text)
            FreeTransportInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Month 4, array index 3.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(sender As Object, e As EventArgs) Handles txtTP4.TextChanged, txtAmoRec4.TextChanged, txtSalary4.TextChanged
        If Me.IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(3) = CheckNumericValue(txtSalary4.Text)
            FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(3) = CheckNumericValue(txtAmoRec4.Text)
            ' Stored before the taxable box is recomputed, so the object's tick and taxable figure
            ' agree once this run ends.
            FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(3) = ChkIsRailAir4.Checked
            If ChkIsRailAir4.Checked = False Then
                txtTP4.Text = NonNegativeValue(CheckNumericValue(txtSalary4.Text) - CheckNumericValue(txtAmoRec4.Text))
            Else
                txtTP4.Text = 0
            End If
            FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(3) = CheckNumericValue(txtTP4.Text)
            FreeTransportInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Month 5, array index 4.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(sender As Object, e As EventArgs) Handles txtTP5.TextChanged, txtAmoRec5.TextChanged, txtSalary5.TextChanged
        If Me.IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(4) = CheckNumericValue(txtSalary5.Text)
            FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(4) = CheckNumericValue(txtAmoRec5.Text)
            FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(4) = ChkIsRailAir5.Checked
            If ChkIsRailAir5.Checked = False Then
                ' Both operands pass through CheckNumericValue first, so an empty recovered box
                ' counts as 0 and the full salary is shown.
                txtTP5.Text = NonNegativeValue(CheckNumericValue(txtSalary5.Text) - CheckNumericValue(txtAmoRec5.Text))
            Else
                txtTP5.Text = 0
            End If
            FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(4) = CheckNumericValue(txtTP5.Text)
            FreeTransportInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Month 6, array index 5.
    ''' </summary>
    Private Sub txtSalary6_TextChanged(sender As Object, e As EventArgs) Handles txtTP6.TextChanged, txtAmoRec6.TextChanged, txtSalary6.TextChanged
        If Me.IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(5) = CheckNumericValue(txtSalary6.Text)
            FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(5) = CheckNumericValue(txtAmoRec6.Text)
            FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(5) = ChkIsRailAir6.Checked
            If ChkIsRailAir6.Checked = False Then
                txtTP6.Text = NonNegativeValue(CheckNumericValue(txtSalary6.Text) - CheckNumericValue(txtAmoRec6.Text))
            Else
                txtTP6.Text = 0
            End If
            FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(5) = CheckNumericValue(txtTP6.Text)
            FreeTransportInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Month 7, array index 6.
    ''' </summary>
    Private Sub txtSalary7_TextChanged(sender As Object, e As EventArgs) Handles txtTP7.TextChanged, txtAmoRec7.TextChanged, txtSalary7.TextChanged
        If Me.IsFormLoaded = True Then
            If Not sender.name.ToString.Contains("NOP") And Not sender.name.ToString.Contains("ChkIsRailAir") AndAlso (Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+")) Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            FreeTransportInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(6) = CheckNumericValue(txtSalary7.Text)
            FreeTransportInfoPerquisiteDetails.MonthlyAmountRecovered(6) = CheckNumericValue(txtAmoRec7.Text)
            FreeTransportInfoPerquisiteDetails.IsRailwayAirlineEmployer(6) = ChkIsRailAir7.Checked
            If ChkIsRailAir7.Checked = False Then
                ' Re-reads txtSalary7 after any cleanup above, so a value like "-300" has already
                ' become 300 before the difference is taken.
                txtTP7.Text = NonNegativeValue(CheckNumericValue(txtSalary7.Text) - CheckNumericValue(txtAmoRec7.Text))
            Else
                txtTP7.Text = 0
            End If
            FreeTransportInfoPerquisiteDetails.MonthlyTaxablePerquisite(6) = CheckNumericValue(txtTP7.Text)
            ' Keeps the sum current after every edit to month 7.
            FreeTransportInfoSumFunc()
        End If
    End Sub
End Class
