' Loads twelve monthly rows of lunch and refreshment perquisite data into the form, and keeps a
' shared details object in step as amounts are edited. PerquisiteLunchRefreshmentInfoFill builds
' the details object for the current parent reference, user and perquisite name. It then copies
' that object's twelve-element values into the row controls, where row n uses index n - 1.
' FacilityProvidertypes reads the same object to fill all twelve dropdowns, and the stored type
' ids are used as positions in that list. For rows one to five, a TextChanged handler cleans the
' typed amount, writes the row back, recomputes its perquisite value and calls
' LunchRefreshmentInfoSumFunc.
Option Compare Text

Imports System.Text.RegularExpressions
Imports DataAccessLayer

Partial Class frmLunchRefreshmentInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Gives all twelve dropdowns the same list from the details object, so a stored index means
    ''' the same facility type in every month. It reads LunchRefreshmentInfoPerquisiteDetails, so
    ''' that object must already be assigned, or the property access fails with a
    ''' NullReferenceException.
    ''' </summary>
    Public Sub FacilityProvidertypes()
        FillDropdowns(ddFacilityProvided1, Me.LunchRefreshmentInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided2, Me.LunchRefreshmentInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided3, Me.LunchRefreshmentInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided4, Me.LunchRefreshmentInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided5, Me.LunchRefreshmentInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided6, Me.LunchRefreshmentInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided7, Me.LunchRefreshmentInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided8, Me.LunchRefreshmentInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided9, Me.LunchRefreshmentInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided10, Me.LunchRefreshmentInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided11, Me.LunchRefreshmentInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided12, Me.LunchRefreshmentInfoPerquisiteDetails.FacilityProvidertypes)
    End Sub

    ''' <summary>
    ''' Reloads every row from a newly constructed details object, which replaces the one the form
    ''' held. Values the handlers wrote into the previous object are no longer referenced by the
    ''' form after this runs.
    ''' </summary>
    Public Sub PerquisiteLunchRefreshmentInfoFill()

        ' A blank or whitespace-only perquisite name leaves the current details object and all row
        ' controls untouched.
        If PerquisiteName.Trim = "" Then Exit Sub


        ' The object is constructed before any control is touched, so if construction throws, no
        ' row is left partly overwritten.
        Me.LunchRefreshmentInfoPerquisiteDetails = New ClsClientLunchRefreshmentInfoPerquisiteDetails2021(Me.ParentRefID, My.Settings.gCurrentUserID, Me.PerquisiteName, False)

        ' Each stored facility type id is used directly as a list position, so id 2 selects the
        ' third entry; the ids and the order of the list from FacilityProvidertypes must agree.
        ' Numeric amounts reach Text through implicit conversion to string.
        ddFacilityProvided1.SelectedIndex = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(0)
        txtSalary1.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(0)
        txtAmoRec1.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0)
        txtTP1.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(0)
        ' Index 0 locks the spent and recovered boxes for the month, and any other index unlocks
        ' them. This is decided here from the stored index, and the perquisite box shows the
        ' stored value rather than a recalculated one.
        If ddFacilityProvided1.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary1, "Disabled")
            EnableDisableControl(txtAmoRec1, "Disabled")
        Else
            EnableDisableControl(txtSalary1, "Enabled")
            EnableDisableControl(txtAmoRec1, "Enabled")
        End If

        ' Same pattern as month one, with index 1 for row 2; each later month uses index n - 1.
        ddFacilityProvided2.SelectedIndex = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(1)
        txtSalary2.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(1)
        txtAmoRec2.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1)
        txtTP2.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(1)
        If ddFacilityProvided2.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary2, "Disabled")
            EnableDisableControl(txtAmoRec2, "Disabled")
        Else
            EnableDisableControl(txtSalary2, "Enabled")
            EnableDisableControl(txtAmoRec2, "Enabled")
        End If

        ddFacilityProvided3.SelectedIndex = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(2)
        txtSalary3.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(2)
        txtAmoRec3.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2)
        txtTP3.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(2)
        If ddFacilityProvided3.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary3, "Disabled")
            EnableDisableControl(txtAmoRec3, "Disabled")
        Else
            EnableDisableControl(txtSalary3, "Enabled")
            EnableDisableControl(txtAmoRec3, "Enabled")
        End If

        ddFacilityProvided4.SelectedIndex = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(3)
        txtSalary4.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(3)
        txtAmoRec4.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3)
        txtTP4.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(3)
        If ddFacilityProvided4.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary4, "Disabled")
            EnableDisableControl(txtAmoRec4, "Disabled")
        Else
            EnableDisableControl(txtSalary4, "Enabled")
            EnableDisableControl(txtAmoRec4, "Enabled")
        End If

        ddFacilityProvided5.SelectedIndex = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(4)
        txtsalary5.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(4)
        txtAmoRec5.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4)
        txtTP5.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(4)
        If ddFacilityProvided5.SelectedIndex = 0 Then
            EnableDisableControl(txtsalary5, "Disabled")
            EnableDisableControl(txtAmoRec5, "Disabled")
        Else
            EnableDisableControl(txtsalary5, "Enabled")
            EnableDisableControl(txtAmoRec5, "Enabled")
        End If

        ddFacilityProvided6.SelectedIndex = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(5)
        txtSalary6.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(5)
        txtAmoRec6.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5)
        txtTP6.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(5)
        If ddFacilityProvided6.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary6, "Disabled")
            EnableDisableControl(txtAmoRec6, "Disabled")
        Else
            EnableDisableControl(txtSalary6, "Enabled")
            EnableDisableControl(txtAmoRec6, "Enabled")
        End If

        ddFacilityProvided7.SelectedIndex = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(6)
        txtSalary7.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(6)
        txtAmoRec7.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6)
        txtTP7.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(6)
        If ddFacilityProvided7.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary7, "Disabled")
            EnableDisableControl(txtAmoRec7, "Disabled")
        Else
            EnableDisableControl(txtSalary7, "Enabled")
            EnableDisableControl(txtAmoRec7, "Enabled")
        End If

        ddFacilityProvided8.SelectedIndex = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(7)
        txtSalary8.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(7)
        txtAmoRec8.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7)
        txtTP8.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(7)
        If ddFacilityProvided8.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary8, "Disabled")
            EnableDisableControl(txtAmoRec8, "Disabled")
        Else
            EnableDisableControl(txtSalary8, "Enabled")
            EnableDisableControl(txtAmoRec8, "Enabled")
        End If

        ddFacilityProvided9.SelectedIndex = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(8)
        txtSalary9.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(8)
        txtAmoRec9.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8)
        txtTP9.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(8)
        If ddFacilityProvided9.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary9, "Disabled")
            EnableDisableControl(txtAmoRec9, "Disabled")
        Else
            EnableDisableControl(txtSalary9, "Enabled")
            EnableDisableControl(txtAmoRec9, "Enabled")
        End If


        ddFacilityProvided10.SelectedIndex = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(9)
        txtsalary10.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(9)
        txtAmoRec10.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9)
        txtTP10.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(9)
        If ddFacilityProvided10.SelectedIndex = 0 Then
            EnableDisableControl(txtsalary10, "Disabled")
            EnableDisableControl(txtAmoRec10, "Disabled")
        Else
            EnableDisableControl(txtsalary10, "Enabled")
            EnableDisableControl(txtAmoRec10, "Enabled")
        End If

        ddFacilityProvided11.SelectedIndex = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(10)
        txtSalary11.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(10)
        txtAmoRec11.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10)
        txtTP11.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(10)
        If ddFacilityProvided11.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary11, "Disabled")
            EnableDisableControl(txtAmoRec11, "Disabled")
        Else
            EnableDisableControl(txtSalary11, "Enabled")
            EnableDisableControl(txtAmoRec11, "Enabled")
        End If

        ' Month twelve reads index 11, so each of the four stored sequences needs at least twelve
        ' entries, or this access fails.
        ddFacilityProvided12.SelectedIndex = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(11)
        txtSalary12.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(11)
        txtAmoRec12.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11)
        txtTP12.Text = Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(11)
        If ddFacilityProvided12.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary12, "Disabled")
            EnableDisableControl(txtAmoRec12, "Disabled")
        Else
            EnableDisableControl(txtSalary12, "Enabled")
            EnableDisableControl(txtAmoRec12, "Enabled")
        End If

        ' Totals are refreshed explicitly here, once all twelve rows hold their loaded values.
        LunchRefreshmentInfoSumFunc()

    End Sub

    ''' <summary>
    ''' Handles both amount boxes of month one, so a change in either box recomputes the whole row
    ''' from the current contents of both boxes and the dropdown. Because sender is typed Object,
    ''' sender.name and sender.Text are late-bound and resolved at run time.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(sender As Object, e As EventArgs) Handles txtSalary1.TextChanged, txtAmoRec1.TextChanged
        ' While IsFormLoaded is not True, text changes are ignored entirely: nothing is cleaned,
        ' written back or summed. Programmatic assignments made in that state therefore leave the
        ' details object untouched.
        If IsFormLoaded = True Then
            ' A sender named like a facility dropdown skips the cleanup and goes straight to the
            ' recompute; the amount boxes in the Handles clause always take the cleanup path. For
            ' example, "-50" loses its minus sign, because that sign is neither a word character
            ' nor a point. The [a-z] class is case-sensitive, and Option Compare Text does not
            ' affect Regex, so an upper-case letter survives the replace and is left to
            ' CheckNumericValue.
            If sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' Letters and non-word characters but the point are stripped, and the result is normalised
                ' through CheckNumericValue. Assigning Text inside the box's own TextChanged
                ' handler can raise the event again; the second pass then sees text that is
                ' already clean. A clean number is left as typed, so "12." stays.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' All three row inputs are written back on every change, whichever box raised it, so
            ' the stored month mirrors the controls after each edit.
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(0) = ddFacilityProvided1.SelectedIndex
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(0) = CheckNumericValue(txtSalary1.Text)
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0) = CheckNumericValue(txtAmoRec1.Text)
            ' Only dropdown indexes 3 and 4 produce a perquisite. Every other index, including 0,
            ' yields 0 even when amounts are present.
            If ddFacilityProvided1.SelectedIndex = 3 Or ddFacilityProvided1.SelectedIndex = 4 Then
                ' Worked example: spent 2500 and recovered 1000 give 1500. With spent 1000 and
                ' recovered 2500, the difference of -1500 goes to NonNegativeValue, and its result
                ' is what the box shows.
                txtTP1.Text = NonNegativeValue(CheckNumericValue(txtSalary1.Text) - CheckNumericValue(txtAmoRec1.Text))
            Else
                txtTP1.Text = 0
            End If
            ' The stored perquisite value is read back from the box text rather than from the
            ' computed number, so it matches what the user sees.
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(0) = CheckNumericValue(txtTP1.Text)
            ' Totals are refreshed on every edit, after both the stored row and the perquisite box
            ' have been updated, so either source already holds this month's new value.
            LunchRefreshmentInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Month two repeats month one's steps with txtSalary2, txtAmoRec2 and index 1. The handlers
    ''' share no helper, so any change to the calculation has to be made in each month's handler.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(sender As Object, e As EventArgs) Handles txtSalary2.TextChanged, txtAmoRec2.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(1) = ddFacilityProvided2.SelectedIndex
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(1) = CheckNumericValue(txtSalary2.Text)
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1) = CheckNumericValue(txtAmoRec2.Text)
            If ddFacilityProvided2.SelectedIndex = 3 Or ddFacilityProvided2.SelectedIndex = 4 Then
                txtTP2.Text = NonNegativeValue(CheckNumericValue(txtSalary2.Text) - CheckNumericValue(txtAmoRec2.Text))
            Else
                txtTP2.Text = 0
            End If
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(1) = CheckNumericValue(txtTP2.Text)
            LunchRefreshmentInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Month three, index 2, with logic identical to month one.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(sender As Object, e As EventArgs) Handles txtSalary3.TextChanged, txtAmoRec3.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(2) = ddFacilityProvided3.SelectedIndex
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(2) = CheckNumericValue(txtSalary3.Text)
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2) = CheckNumericValue(txtAmoRec3.Text)
            If ddFacilityProvided3.SelectedIndex = 3 Or ddFacilityProvided3.SelectedIndex = 4 Then
                txtTP3.Text = NonNegativeValue(CheckNumericValue(txtSalary3.Text) - CheckNumericValue(txtAmoRec3.Text))
            Else
                txtTP3.Text = 0
            End If
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(2) = CheckNumericValue(txtTP3.Text)
            LunchRefreshmentInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Month four, index 3; the perquisite rule for dropdown indexes 3 and 4 matches the other
    ''' months.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(sender As Object, e As EventArgs) Handles txtSalary4.TextChanged, txtAmoRec4.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(3) = ddFacilityProvided4.SelectedIndex
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(3) = CheckNumericValue(txtSalary4.Text)
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3) = CheckNumericValue(txtAmoRec4.Text)
            If ddFacilityProvided4.SelectedIndex = 3 Or ddFacilityProvided4.SelectedIndex = 4 Then
                txtTP4.Text = NonNegativeValue(CheckNumericValue(txtSalary4.Text) - CheckNumericValue(txtAmoRec4.Text))
            Else
                txtTP4.Text = 0
            End If
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(3) = CheckNumericValue(txtTP4.Text)
            LunchRefreshmentInfoSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Month five, index 4. The salary box here is txtsalary5, and the Handles clause and every
    ''' read must name that exact control.
    ''' </summary>
    Private Sub txtSalary5_TextChanged(sender As Object, e As EventArgs) Handles txtsalary5.TextChanged, txtAmoRec5.TextChanged
        If IsFormLoaded = True Then
            If sender.name.ToString.Contains("ddFacilityProvided") = False Then
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyLunchRefreshmentFacilityTypeId(4) = ddFacilityProvided5.SelectedIndex
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountSpentByEmployer(4) = CheckNumericValue(txtsalary5.Text)
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4) = CheckNumericValue(txtAmoRec5.Text)
            ' For example, dropdown index 2 sets txtTP5 to 0 whatever the amounts, and 0 is stored
            ' as this month's perquisite value.
            If ddFacilityProvided5.SelectedIndex = 3 Or ddFacilityProvided5.SelectedIndex = 4 Then
                txtTP5.Text = NonNegativeValue(CheckNumericValue(txtsalary5.Text) - CheckNumericValue(txtAmoRec5.Text))
            Else
                txtTP5.Text = 0
            End If
            Me.LunchRefreshmentInfoPerquisiteDetails.MonthlyPerquisiteValue(4) = CheckNumericValue(txtTP5.Text)
            LunchRefreshmentInfoSumFunc()
        End If
    End Sub

End Class
