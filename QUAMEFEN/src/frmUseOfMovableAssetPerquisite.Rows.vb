' Copies what the user types in rows 1 to 13 into the UseOfMovableAssetPerquisiteDetails arrays
' and refreshes the totals. Each row's handler listens to that row's five text boxes and forwards
' its slot and controls to RowTextChanged. RowTextChanged cleans numeric input, writes all six
' values of the row into that slot, clears the slot's MonthlyIsPerquisiteComputed flag and calls
' EducationPerquisiteSumFunc. Nothing happens until IsFormLoaded is True.
Partial Public Class frmUseOfMovableAssetPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Rows 1 to 13: the same steps as the row 14 to 24 handlers (txtSalary14_TextChanged), slot = row - 1.
    ''' </summary>
    Private Sub RowTextChanged(ByVal sender As Object, ByVal slot As Integer, ByVal NOP As Telerik.WinControls.UI.RadTextBox, ByVal ddFacility As Telerik.WinControls.UI.RadDropDownList, ByVal txtSalary As Telerik.WinControls.UI.RadTextBox, ByVal txtRentPaid As Telerik.WinControls.UI.RadTextBox, ByVal txtAmoRec As Telerik.WinControls.UI.RadTextBox, ByVal txtTP As Telerik.WinControls.UI.RadTextBox)
        ' Text set while the form loads also raises TextChanged. This guard keeps those events
        ' from overwriting the arrays or clearing computed flags.
        If Me.IsFormLoaded = True Then
            ' Name boxes hold free text and skip the numeric cleanup. Every other sender is
            ' treated as a number box.
            If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
                ' The pattern is case-sensitive: it strips lowercase letters and every run of
                ' characters that is neither a word character nor a dot. "12a3" becomes "123".
                ' "-5" is numeric but still matches, so it becomes "5". Uppercase letters are word
                ' characters and are not removed. Assigning sender.Text raises TextChanged again,
                ' so the handler runs once more on the cleaned text.
                If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
            End If
            ' All six values are copied from the row on every change, whichever box fired, so the
            ' slot always mirrors the whole row. The dropdown's SelectedIndex is stored as the
            ' type id. The dropdown has no handler here, so a new choice is stored only when one
            ' of the boxes changes next.
            UseOfMovableAssetPerquisiteDetails.MonthlyActualCostOfAsset(slot) = CheckNumericValue(txtSalary.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteName(slot) = NOP.Text
            UseOfMovableAssetPerquisiteDetails.MonthlyMovableAssetTypeId(slot) = ddFacility.SelectedIndex
            UseOfMovableAssetPerquisiteDetails.MonthlyRentPaidByEmployer(slot) = CheckNumericValue(txtRentPaid.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(slot) = CheckNumericValue(txtAmoRec.Text)
            UseOfMovableAssetPerquisiteDetails.MonthlyPerquisiteValue(slot) = CheckNumericValue(txtTP.Text)
            ' Any edit marks the slot as not computed. AddNewLinerFunc later reads this flag to
            ' enable that row's salary box.
            UseOfMovableAssetPerquisiteDetails.MonthlyIsPerquisiteComputed(slot) = False
            ' The sum runs last, after the slot is fully updated.
            Call EducationPerquisiteSumFunc()
        End If
    End Sub

    ''' <summary>
    ''' Row 1 passes slot 0 and its own six controls. One handler covers all five of the row's text
    ''' boxes.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP1.TextChanged, txtSalary1.TextChanged, txtAmoRec1.TextChanged, txtTP1.TextChanged, txtRentPaid1.TextChanged
        RowTextChanged(sender, 0, NOP1, ddFacilityProvided1, txtSalary1, txtRentPaid1, txtAmoRec1, txtTP1)
    End Sub

    Private Sub txtSalary2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP2.TextChanged, txtSalary2.TextChanged, txtAmoRec2.TextChanged, txtTP2.TextChanged, txtRentPaid2.TextChanged
        RowTextChanged(sender, 1, NOP2, ddFacilityProvided2, txtSalary2, txtRentPaid2, txtAmoRec2, txtTP2)
    End Sub

    Private Sub txtSalary3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP3.TextChanged, txtSalary3.TextChanged, txtAmoRec3.TextChanged, txtTP3.TextChanged, txtRentPaid3.TextChanged
        RowTextChanged(sender, 2, NOP3, ddFacilityProvided3, txtSalary3, txtRentPaid3, txtAmoRec3, txtTP3)
    End Sub

    Private Sub txtSalary4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP4.TextChanged, txtSalary4.TextChanged, txtAmoRec4.TextChanged, txtTP4.TextChanged, txtRentPaid4.TextChanged
        RowTextChanged(sender, 3, NOP4, ddFacilityProvided4, txtSalary4, txtRentPaid4, txtAmoRec4, txtTP4)
    End Sub

    Private Sub txtSalary5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP5.TextChanged, txtSalary5.TextChanged, txtAmoRec5.TextChanged, txtTP5.TextChanged, txtRentPaid5.TextChanged
        RowTextChanged(sender, 4, NOP5, ddFacilityProvided5, txtSalary5, txtRentPaid5, txtAmoRec5, txtTP5)
    End Sub

    Private Sub txtSalary6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP6.TextChanged, txtSalary6.TextChanged, txtAmoRec6.TextChanged, txtTP6.TextChanged, txtRentPaid6.TextChanged
        RowTextChanged(sender, 5, NOP6, ddFacilityProvided6, txtSalary6, txtRentPaid6, txtAmoRec6, txtTP6)
    End Sub

    Private Sub txtSalary7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP7.TextChanged, txtSalary7.TextChanged, txtAmoRec7.TextChanged, txtTP7.TextChanged, txtRentPaid7.TextChanged
        RowTextChanged(sender, 6, NOP7, ddFacilityProvided7, txtSalary7, txtRentPaid7, txtAmoRec7, txtTP7)
    End Sub

    Private Sub txtSalary8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP8.TextChanged, txtSalary8.TextChanged, txtAmoRec8.TextChanged, txtTP8.TextChanged, txtRentPaid8.TextChanged
        RowTextChanged(sender, 7, NOP8, ddFacilityProvided8, txtSalary8, txtRentPaid8, txtAmoRec8, txtTP8)
    End Sub

    Private Sub txtSalary9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP9.TextChanged, txtSalary9.TextChanged, txtAmoRec9.TextChanged, txtTP9.TextChanged, txtRentPaid9.TextChanged
        RowTextChanged(sender, 8, NOP9, ddFacilityProvided9, txtSalary9, txtRentPaid9, txtAmoRec9, txtTP9)
    End Sub

    Private Sub txtSalary10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP10.TextChanged, txtSalary10.TextChanged, txtAmoRec10.TextChanged, txtTP10.TextChanged, txtRentPaid10.TextChanged
        RowTextChanged(sender, 9, NOP10, ddFacilityProvided10, txtSalary10, txtRentPaid10, txtAmoRec10, txtTP10)
    End Sub

    Private Sub txtSalary11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP11.TextChanged, txtSalary11.TextChanged, txtAmoRec11.TextChanged, txtTP11.TextChanged, txtRentPaid11.TextChanged
        RowTextChanged(sender, 10, NOP11, ddFacilityProvided11, txtSalary11, txtRentPaid11, txtAmoRec11, txtTP11)
    End Sub

    Private Sub txtSalary12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP12.TextChanged, txtSalary12.TextChanged, txtAmoRec12.TextChanged, txtTP12.TextChanged, txtRentPaid12.TextChanged
        RowTextChanged(sender, 11, NOP12, ddFacilityProvided12, txtSalary12, txtRentPaid12, txtAmoRec12, txtTP12)
    End Sub

    Private Sub txtSalary13_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOP13.TextChanged, txtSalary13.TextChanged, txtAmoRec13.TextChanged, txtTP13.TextChanged, txtRentPaid13.TextChanged
        RowTextChanged(sender, 12, NOP13, ddFacilityProvided13, txtSalary13, txtRentPaid13, txtAmoRec13, txtTP13)
    End Sub

End Class
