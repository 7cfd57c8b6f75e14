' Handles the facility dropdowns for rows 3 through 12 of this form, keeping each row's salary and
' amount-received textboxes in step with its selection. When a row's dropdown sits on its first
' entry, index 0, both boxes are disabled through EnableDisableControl and forced to "0". Any
' other index, including -1 when nothing is selected, enables them and keeps their text. Each
' handler then calls the same row's salary TextChanged handler, so whatever that handler works out
' from the row sees the boxes' final state.
Imports Telerik.WinControls.UI
Imports CrystalDecisions
Imports DataAccessLayer

Partial Public Class frmGasWaterElectricityInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Row 3: the branch is decided by list position, not item text, so reordering the dropdown's
    ''' items changes which choice locks the row.
    ''' </summary>
    Private Sub ddFacilityProvided3_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided3.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is selected, which is not 0, so an empty selection
        ' falls into the Else branch and unlocks the fields.
        If ddFacilityProvided3.SelectedIndex = 0 Then
            Call EnableDisableControl(txtSalary3, "Disabled")
            Call EnableDisableControl(txtAmoRec3, "Disabled")
            ' Zeroing after disabling means a locked row holds "0" rather than whatever amounts
            ' were typed before. Choosing another entry later re-enables the boxes but leaves them
            ' at "0", so earlier values are not restored.
            txtSalary3.Text = "0"
            txtAmoRec3.Text = "0"
        Else
            Call EnableDisableControl(txtSalary3, "Enabled")
            Call EnableDisableControl(txtAmoRec3, "Enabled")
        End If
        ' Runs after both branches, once the boxes are enabled or zeroed, passing along the
        ' dropdown's own sender and event args.
        txtSalary3_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 4 follows the same rule as row 3 with its own controls.
    ''' </summary>
    Private Sub ddFacilityProvided4_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided4.SelectedIndexChanged
        If ddFacilityProvided4.SelectedIndex = 0 Then
            Call EnableDisableControl(txtSalary4, "Disabled")
            Call EnableDisableControl(txtAmoRec4, "Disabled")
            txtSalary4.Text = "0"
            txtAmoRec4.Text = "0"
        Else
            Call EnableDisableControl(txtSalary4, "Enabled")
            Call EnableDisableControl(txtAmoRec4, "Enabled")
        End If
        ' Keeps row 4's salary handler current with the state just set.
        txtSalary4_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 5 follows the same rule as row 3.
    ''' </summary>
    Private Sub ddFacilityProvided5_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided5.SelectedIndexChanged
        If ddFacilityProvided5.SelectedIndex = 0 Then
            ' Visual Basic identifiers ignore case, so txtsalary5 is the same control that
            ' txtSalary5_TextChanged is named after.
            Call EnableDisableControl(txtsalary5, "Disabled")
            Call EnableDisableControl(txtAmoRec5, "Disabled")
            txtsalary5.Text = "0"
            txtAmoRec5.Text = "0"
        Else
            Call EnableDisableControl(txtsalary5, "Enabled")
            Call EnableDisableControl(txtAmoRec5, "Enabled")
        End If
        ' Called after the fields settle, as in the other rows.
        txtSalary5_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 6 follows the same rule as row 3.
    ''' </summary>
    Private Sub ddFacilityProvided6_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided6.SelectedIndexChanged
        If ddFacilityProvided6.SelectedIndex = 0 Then
            Call EnableDisableControl(txtSalary6, "Disabled")
            Call EnableDisableControl(txtAmoRec6, "Disabled")
            txtSalary6.Text = "0"
            txtAmoRec6.Text = "0"
        Else
            Call EnableDisableControl(txtSalary6, "Enabled")
            Call EnableDisableControl(txtAmoRec6, "Enabled")
        End If
        txtSalary6_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 7 follows the same rule as row 3.
    ''' </summary>
    Private Sub ddFacilityProvided7_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided7.SelectedIndexChanged
        If ddFacilityProvided7.SelectedIndex = 0 Then
            Call EnableDisableControl(txtSalary7, "Disabled")
            Call EnableDisableControl(txtAmoRec7, "Disabled")
            txtSalary7.Text = "0"
            txtAmoRec7.Text = "0"
        Else
            Call EnableDisableControl(txtSalary7, "Enabled")
            Call EnableDisableControl(txtAmoRec7, "Enabled")
        End If
        txtSalary7_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 8 follows the same rule as row 3.
    ''' </summary>
    Private Sub ddFacilityProvided8_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided8.SelectedIndexChanged
        If ddFacilityProvided8.SelectedIndex = 0 Then
            Call EnableDisableControl(txtSalary8, "Disabled")
            Call EnableDisableControl(txtAmoRec8, "Disabled")
            txtSalary8.Text = "0"
            txtAmoRec8.Text = "0"
        Else
            Call EnableDisableControl(txtSalary8, "Enabled")
            Call EnableDisableControl(txtAmoRec8, "Enabled")
        End If
        txtSalary8_TextChanged(sender, e)
    End Sub

    Private Sub txtPayment1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Row 9 follows the same rule as row 3.
    ''' </summary>
    Private Sub ddFacilityProvided9_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided9.SelectedIndexChanged
        If ddFacilityProvided9.SelectedIndex = 0 Then
            Call EnableDisableControl(txtSalary9, "Disabled")
            Call EnableDisableControl(txtAmoRec9, "Disabled")
            txtSalary9.Text = "0"
            txtAmoRec9.Text = "0"
        Else
            Call EnableDisableControl(txtSalary9, "Enabled")
            Call EnableDisableControl(txtAmoRec9, "Enabled")
        End If
        txtSalary9_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 10 follows the same rule; txtsalary10 here refers to the same control as txtSalary10
    ''' because names ignore case.
    ''' </summary>
    Private Sub ddFacilityProvided10_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided10.SelectedIndexChanged
        If ddFacilityProvided10.SelectedIndex = 0 Then
            Call EnableDisableControl(txtsalary10, "Disabled")
            Call EnableDisableControl(txtAmoRec10, "Disabled")
            txtsalary10.Text = "0"
            txtAmoRec10.Text = "0"
        Else
            Call EnableDisableControl(txtsalary10, "Enabled")
            Call EnableDisableControl(txtAmoRec10, "Enabled")
        End If
        ' Keeps row 10's salary handler current with the state just set.
        txtSalary10_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 11 follows the same rule as row 3.
    ''' </summary>
    Private Sub ddFacilityProvided11_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided11.SelectedIndexChanged
        If ddFacilityProvided11.SelectedIndex = 0 Then
            Call EnableDisableControl(txtSalary11, "Disabled")
            Call EnableDisableControl(txtAmoRec11, "Disabled")
            txtSalary11.Text = "0"
            txtAmoRec11.Text = "0"
        Else
            Call EnableDisableControl(txtSalary11, "Enabled")
            Call EnableDisableControl(txtAmoRec11, "Enabled")
        End If
        txtSalary11_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Row 12, the last row handled here, follows the same rule as row 3.
    ''' </summary>
    Private Sub ddFacilityProvided12_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided12.SelectedIndexChanged
        If ddFacilityProvided12.SelectedIndex = 0 Then
            Call EnableDisableControl(txtSalary12, "Disabled")
            Call EnableDisableControl(txtAmoRec12, "Disabled")
            txtSalary12.Text = "0"
            txtAmoRec12.Text = "0"
        Else
            Call EnableDisableControl(txtSalary12, "Enabled")
            Call EnableDisableControl(txtAmoRec12, "Enabled")
        End If
        ' Called after the fields settle, as in the other rows.
        txtSalary12_TextChanged(sender, e)
    End Sub


End Class
