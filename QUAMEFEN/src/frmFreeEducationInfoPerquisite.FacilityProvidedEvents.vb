' Keeps rows 3 through 12 of the form consistent. Each row has a dropdown, a salary box and an
' amount-received box, and the dropdown's SelectedIndexChanged handler decides whether the two
' boxes can be edited. Choosing the item at index 0 disables both boxes and forces them to "0".
' Any other index enables them again but does not restore earlier values. Every handler ends by
' calling its own row's txtSalaryN_TextChanged handler directly, so the salary logic runs after
' each dropdown change in that row. The ten handlers are identical apart from the row number, so a
' change to one row's rule must be repeated in the others.
Partial Public Class frmFreeEducationInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub ddFacilityProvided3_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided3.SelectedIndexChanged
        ' Only index 0 locks the row. An empty selection (index -1) is not 0, so it falls into the
        ' enabled branch.
        If ddFacilityProvided3.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary3, "Disabled")
            EnableDisableControl(txtAmoRec3, "Disabled")
            ' Zeroing after disabling means a locked row always holds "0" in both boxes rather
            ' than a stale figure. For example, a salary of 5000 becomes "0" once index 0 is
            ' chosen, and it stays "0" if another item is picked later.
            txtSalary3.Text = "0"
            txtAmoRec3.Text = "0"
        Else
            EnableDisableControl(txtSalary3, "Enabled")
            EnableDisableControl(txtAmoRec3, "Enabled")
        End If
        ' The handler is called by hand because the enabled branch assigns no text and so raises
        ' no TextChanged of its own. It receives the dropdown as sender and the position-change
        ' arguments, not those of a text box.
        txtSalary3_TextChanged(sender, e)
    End Sub
    Private Sub ddFacilityProvided4_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided4.SelectedIndexChanged
        If ddFacilityProvided4.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary4, "Disabled")
            EnableDisableControl(txtAmoRec4, "Disabled")
            txtSalary4.Text = "0"
            txtAmoRec4.Text = "0"
        Else
            EnableDisableControl(txtSalary4, "Enabled")
            EnableDisableControl(txtAmoRec4, "Enabled")
        End If
        txtSalary4_TextChanged(sender, e)
    End Sub
    Private Sub ddFacilityProvided5_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided5.SelectedIndexChanged
        If ddFacilityProvided5.SelectedIndex = 0 Then
            EnableDisableControl(txtsalary5, "Disabled")
            EnableDisableControl(txtAmoRec5, "Disabled")
            txtsalary5.Text = "0"
            txtAmoRec5.Text = "0"
        Else
            EnableDisableControl(txtsalary5, "Enabled")
            EnableDisableControl(txtAmoRec5, "Enabled")
        End If
        txtSalary5_TextChanged(sender, e)
    End Sub
    Private Sub ddFacilityProvided6_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided6.SelectedIndexChanged
        If ddFacilityProvided6.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary6, "Disabled")
            EnableDisableControl(txtAmoRec6, "Disabled")
            txtSalary6.Text = "0"
            txtAmoRec6.Text = "0"
        Else
            EnableDisableControl(txtSalary6, "Enabled")
            EnableDisableControl(txtAmoRec6, "Enabled")
        End If
        txtSalary6_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 7 follows the same rule. Each handler reads and writes only its own row's controls, so
    ''' one row's dropdown never changes another row's boxes.
    ''' </summary>
    Private Sub ddFacilityProvided7_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided7.SelectedIndexChanged
        If ddFacilityProvided7.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary7, "Disabled")
            EnableDisableControl(txtAmoRec7, "Disabled")
            txtSalary7.Text = "0"
            txtAmoRec7.Text = "0"
        Else
            EnableDisableControl(txtSalary7, "Enabled")
            EnableDisableControl(txtAmoRec7, "Enabled")
        End If
        txtSalary7_TextChanged(sender, e)
    End Sub
    Private Sub ddFacilityProvided8_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided8.SelectedIndexChanged
        If ddFacilityProvided8.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary8, "Disabled")
            EnableDisableControl(txtAmoRec8, "Disabled")
            txtSalary8.Text = "0"
            txtAmoRec8.Text = "0"
        Else
            EnableDisableControl(txtSalary8, "Enabled")
            EnableDisableControl(txtAmoRec8, "Enabled")
        End If
        txtSalary8_TextChanged(sender, e)
    End Sub
    Private Sub ddFacilityProvided9_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided9.SelectedIndexChanged
        If ddFacilityProvided9.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary9, "Disabled")
            EnableDisableControl(txtAmoRec9, "Disabled")
            txtSalary9.Text = "0"
            txtAmoRec9.Text = "0"
        Else
            EnableDisableControl(txtSalary9, "Enabled")
            EnableDisableControl(txtAmoRec9, "Enabled")
        End If
        txtSalary9_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 10 uses the lowercase control name txtsalary10. Visual Basic ignores case, so the name
    ''' still resolves to the same member.
    ''' </summary>
    Private Sub ddFacilityProvided10_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided10.SelectedIndexChanged
        If ddFacilityProvided10.SelectedIndex = 0 Then
            EnableDisableControl(txtsalary10, "Disabled")
            EnableDisableControl(txtAmoRec10, "Disabled")
            txtsalary10.Text = "0"
            txtAmoRec10.Text = "0"
        Else
            EnableDisableControl(txtsalary10, "Enabled")
            EnableDisableControl(txtAmoRec10, "Enabled")
        End If
        txtSalary10_TextChanged(sender, e)
    End Sub
    Private Sub ddFacilityProvided11_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided11.SelectedIndexChanged
        If ddFacilityProvided11.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary11, "Disabled")
            EnableDisableControl(txtAmoRec11, "Disabled")
            txtSalary11.Text = "0"
            txtAmoRec11.Text = "0"
        Else
            EnableDisableControl(txtSalary11, "Enabled")
            EnableDisableControl(txtAmoRec11, "Enabled")
        End If
        txtSalary11_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 12 is the last row handled here. Its salary handler runs after both branches, just as in
    ''' the other rows.
    ''' </summary>
    Private Sub ddFacilityProvided12_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided12.SelectedIndexChanged
        If ddFacilityProvided12.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary12, "Disabled")
            EnableDisableControl(txtAmoRec12, "Disabled")
            txtSalary12.Text = "0"
            txtAmoRec12.Text = "0"
        Else
            EnableDisableControl(txtSalary12, "Enabled")
            EnableDisableControl(txtAmoRec12, "Enabled")
        End If
        txtSalary12_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' This handler does nothing. With no Handles clause, it runs only if it is attached with
    ''' AddHandler or called directly.
    ''' </summary>
    Private Sub txtPayment1_TextChanged(sender As Object, e As EventArgs)

    End Sub
End Class
