' Keeps each lower row (rows 10 to 24) of the facility grid in step with its "facility provided"
' dropdown. Each row has one handler. At index 0 the handler disables and zeroes the row's salary,
' amount-recovered and rent-paid boxes. At index 1 it shows a notice that computers and laptops
' are not taxed, but only once IsFormLoaded is set. At any index other than 0 it enables the
' salary box. Every path ends by calling that row's salary TextChanged handler directly, so the
' row's salary-driven logic runs again after each selection change.
Imports Telerik.WinControls.UI

Partial Public Class frmUseOfMovableAssetPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    '10
    Private Sub ddFacilityProvided10_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided10.SelectedIndexChanged
        ' Index 0 is the only choice that clears the row. All three input boxes are locked first
        ' and then overwritten, so the row can't keep stale amounts from an earlier facility.
        If Me.ddFacilityProvided10.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtSalary10, "Disabled")
            EnableDisableControl(Me.txtAmoRec10, "Disabled")
            EnableDisableControl(Me.txtRentPaid10, "Disabled")
            ' Writes "0" rather than an empty string, so the boxes hold a literal zero after the
            ' reset.
            Me.txtSalary10.Text = "0"
            Me.txtAmoRec10.Text = "0"
            Me.txtRentPaid10.Text = "0"
        Else
            ' Index 1 is the computers/laptops entry, judging by the notice text. It still falls
            ' through to enable the salary box below, so the row stays editable even though the
            ' notice says nothing is taxed.
            If Me.ddFacilityProvided10.SelectedIndex = 1 Then
                ' IsFormLoaded keeps the dialog from popping up when the selection is set while
                ' the form is still loading. Only user-driven changes after load see it.
                If IsFormLoaded Then ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
            ' Only the salary box is enabled here. The amount-recovered and rent-paid boxes keep
            ' whatever enabled state they had, so turning them back on after a reset must happen
            ' elsewhere.
            EnableDisableControl(Me.txtSalary10, "Enabled")
        End If
        ' Called in both branches, with this handler's sender and PositionChangedEventArgs passed
        ' through unchanged. The salary handler must therefore not depend on sender being the
        ' salary box or on e being a text-change argument.
        txtSalary10_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Same rules as row 10, applied to the row 11 controls. For example, picking index 2 skips the
    ''' notice, enables txtSalary11 and reruns txtSalary11_TextChanged. Picking index 0 afterwards
    ''' zeroes and locks all three boxes again.
    ''' </summary>
    Private Sub ddFacilityProvided11_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided11.SelectedIndexChanged
        ' A SelectedIndex of -1 (nothing selected) fails this test. It takes the Else path and
        ' ends up with the salary box enabled, not cleared.
        If Me.ddFacilityProvided11.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtSalary11, "Disabled")
            EnableDisableControl(Me.txtAmoRec11, "Disabled")
            EnableDisableControl(Me.txtRentPaid11, "Disabled")
            Me.txtSalary11.Text = "0"
            Me.txtAmoRec11.Text = "0"
            Me.txtRentPaid11.Text = "0"
        Else
            If Me.ddFacilityProvided11.SelectedIndex = 1 Then
                If IsFormLoaded Then ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
            EnableDisableControl(Me.txtSalary11, "Enabled")
        End If
        ' Reached after either branch, so the recalculation sees the zeros written above when the
        ' row was just reset.
        txtSalary11_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 12 copy of the pattern. A change to the reset rule or to the notice has to be repeated
    ''' in every row handler in this file, because no shared helper is used.
    ''' </summary>
    Private Sub ddFacilityProvided12_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided12.SelectedIndexChanged
        If Me.ddFacilityProvided12.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtSalary12, "Disabled")
            EnableDisableControl(Me.txtAmoRec12, "Disabled")
            EnableDisableControl(Me.txtRentPaid12, "Disabled")
            Me.txtSalary12.Text = "0"
            Me.txtAmoRec12.Text = "0"
            Me.txtRentPaid12.Text = "0"
        Else
            ' Only an exact index of 1 triggers the notice. Index 2 and above just enable the
            ' salary box.
            If Me.ddFacilityProvided12.SelectedIndex = 1 Then
                If IsFormLoaded Then ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
            EnableDisableControl(Me.txtSalary12, "Enabled")
        End If
        txtSalary12_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 13 handler. The zero, disable, enable and recalculate steps match row 10 line for line.
    ''' </summary>
    Private Sub ddFacilityProvided13_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided13.SelectedIndexChanged
        If Me.ddFacilityProvided13.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtSalary13, "Disabled")
            EnableDisableControl(Me.txtAmoRec13, "Disabled")
            EnableDisableControl(Me.txtRentPaid13, "Disabled")
            Me.txtSalary13.Text = "0"
            Me.txtAmoRec13.Text = "0"
            Me.txtRentPaid13.Text = "0"
        Else
            If Me.ddFacilityProvided13.SelectedIndex = 1 Then
                If IsFormLoaded Then ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
            EnableDisableControl(Me.txtSalary13, "Enabled")
        End If
        ' The direct call makes sure the salary logic runs even when the salary text does not
        ' actually change, such as when a "0" box is reset to "0".
        txtSalary13_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 14 handler with the same three-way split: index 0 resets, index 1 warns and enables, and
    ''' any other index only enables.
    ''' </summary>
    Private Sub ddFacilityProvided14_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided14.SelectedIndexChanged
        If Me.ddFacilityProvided14.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtSalary14, "Disabled")
            EnableDisableControl(Me.txtAmoRec14, "Disabled")
            EnableDisableControl(Me.txtRentPaid14, "Disabled")
            Me.txtSalary14.Text = "0"
            Me.txtAmoRec14.Text = "0"
            Me.txtRentPaid14.Text = "0"
        Else
            If Me.ddFacilityProvided14.SelectedIndex = 1 Then
                If IsFormLoaded Then ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
            EnableDisableControl(Me.txtSalary14, "Enabled")
        End If
        txtSalary14_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 15 handler. The enable/disable state is passed as the strings "Enabled" and "Disabled",
    ''' so these literals must match what EnableDisableControl expects.
    ''' </summary>
    Private Sub ddFacilityProvided15_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided15.SelectedIndexChanged
        If Me.ddFacilityProvided15.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtSalary15, "Disabled")
            EnableDisableControl(Me.txtAmoRec15, "Disabled")
            EnableDisableControl(Me.txtRentPaid15, "Disabled")
            Me.txtSalary15.Text = "0"
            Me.txtAmoRec15.Text = "0"
            Me.txtRentPaid15.Text = "0"
        Else
            If Me.ddFacilityProvided15.SelectedIndex = 1 Then
                ' The notice uses MessageBoxButtons.OK with no icon, and nothing checks its
                ' result. It is purely informational and does not change the selection.
                If IsFormLoaded Then ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
            EnableDisableControl(Me.txtSalary15, "Enabled")
        End If
        txtSalary15_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 16 handler, identical in flow to the rows above it.
    ''' </summary>
    Private Sub ddFacilityProvided16_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided16.SelectedIndexChanged
        If Me.ddFacilityProvided16.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtSalary16, "Disabled")
            EnableDisableControl(Me.txtAmoRec16, "Disabled")
            EnableDisableControl(Me.txtRentPaid16, "Disabled")
            Me.txtSalary16.Text = "0"
            Me.txtAmoRec16.Text = "0"
            Me.txtRentPaid16.Text = "0"
        Else
            If Me.ddFacilityProvided16.SelectedIndex = 1 Then
                If IsFormLoaded Then ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
            EnableDisableControl(Me.txtSalary16, "Enabled")
        End If
        ' Keeps row 16's salary-driven values current after each dropdown change.
        txtSalary16_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 17 handler. It follows the same order: lock the boxes, write zeros, then recalculate.
    ''' </summary>
    Private Sub ddFacilityProvided17_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided17.SelectedIndexChanged
        If Me.ddFacilityProvided17.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtSalary17, "Disabled")
            EnableDisableControl(Me.txtAmoRec17, "Disabled")
            EnableDisableControl(Me.txtRentPaid17, "Disabled")
            Me.txtSalary17.Text = "0"
            Me.txtAmoRec17.Text = "0"
            Me.txtRentPaid17.Text = "0"
        Else
            If Me.ddFacilityProvided17.SelectedIndex = 1 Then
                If IsFormLoaded Then ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
            EnableDisableControl(Me.txtSalary17, "Enabled")
        End If
        txtSalary17_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 18 handler. Index 0 empties the row, while any other index leaves existing amounts in
    ''' place and only re-enables salary entry.
    ''' </summary>
    Private Sub ddFacilityProvided18_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided18.SelectedIndexChanged
        If Me.ddFacilityProvided18.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtSalary18, "Disabled")
            EnableDisableControl(Me.txtAmoRec18, "Disabled")
            EnableDisableControl(Me.txtRentPaid18, "Disabled")
            Me.txtSalary18.Text = "0"
            Me.txtAmoRec18.Text = "0"
            Me.txtRentPaid18.Text = "0"
        Else
            If Me.ddFacilityProvided18.SelectedIndex = 1 Then
                If IsFormLoaded Then ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
            EnableDisableControl(Me.txtSalary18, "Enabled")
        End If
        txtSalary18_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 19 handler, same pattern as row 10.
    ''' </summary>
    Private Sub ddFacilityProvided19_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided19.SelectedIndexChanged
        If Me.ddFacilityProvided19.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtSalary19, "Disabled")
            EnableDisableControl(Me.txtAmoRec19, "Disabled")
            EnableDisableControl(Me.txtRentPaid19, "Disabled")
            Me.txtSalary19.Text = "0"
            Me.txtAmoRec19.Text = "0"
            Me.txtRentPaid19.Text = "0"
        Else
            If Me.ddFacilityProvided19.SelectedIndex = 1 Then
                If IsFormLoaded Then ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
            EnableDisableControl(Me.txtSalary19, "Enabled")
        End If
        ' The recalculation runs last, after the enabled state and any zeros are in place.
        txtSalary19_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 20 handler. Selecting index 1 on several rows shows the notice once per row change.
    ''' </summary>
    Private Sub ddFacilityProvided20_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided20.SelectedIndexChanged
        If Me.ddFacilityProvided20.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtSalary20, "Disabled")
            EnableDisableControl(Me.txtAmoRec20, "Disabled")
            EnableDisableControl(Me.txtRentPaid20, "Disabled")
            Me.txtSalary20.Text = "0"
            Me.txtAmoRec20.Text = "0"
            Me.txtRentPaid20.Text = "0"
        Else
            If Me.ddFacilityProvided20.SelectedIndex = 1 Then
                If IsFormLoaded Then ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
            EnableDisableControl(Me.txtSalary20, "Enabled")
        End If
        txtSalary20_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 21 handler. Its controls all carry the 21 suffix, and mixing suffixes here would update
    ''' the wrong row.
    ''' </summary>
    Private Sub ddFacilityProvided21_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided21.SelectedIndexChanged
        If Me.ddFacilityProvided21.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtSalary21, "Disabled")
            EnableDisableControl(Me.txtAmoRec21, "Disabled")
            EnableDisableControl(Me.txtRentPaid21, "Disabled")
            Me.txtSalary21.Text = "0"
            Me.txtAmoRec21.Text = "0"
            Me.txtRentPaid21.Text = "0"
        Else
            If Me.ddFacilityProvided21.SelectedIndex = 1 Then
                If IsFormLoaded Then ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
            EnableDisableControl(Me.txtSalary21, "Enabled")
        End If
        txtSalary21_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 22 handler, same reset, notice and enable rules.
    ''' </summary>
    Private Sub ddFacilityProvided22_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided22.SelectedIndexChanged
        If Me.ddFacilityProvided22.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtSalary22, "Disabled")
            EnableDisableControl(Me.txtAmoRec22, "Disabled")
            EnableDisableControl(Me.txtRentPaid22, "Disabled")
            Me.txtSalary22.Text = "0"
            Me.txtAmoRec22.Text = "0"
            Me.txtRentPaid22.Text = "0"
        Else
            If Me.ddFacilityProvided22.SelectedIndex = 1 Then
                If IsFormLoaded Then ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
            EnableDisableControl(Me.txtSalary22, "Enabled")
        End If
        txtSalary22_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 23 handler, same flow as row 10.
    ''' </summary>
    Private Sub ddFacilityProvided23_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided23.SelectedIndexChanged
        If Me.ddFacilityProvided23.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtSalary23, "Disabled")
            EnableDisableControl(Me.txtAmoRec23, "Disabled")
            EnableDisableControl(Me.txtRentPaid23, "Disabled")
            Me.txtSalary23.Text = "0"
            Me.txtAmoRec23.Text = "0"
            Me.txtRentPaid23.Text = "0"
        Else
            If Me.ddFacilityProvided23.SelectedIndex = 1 Then
                If IsFormLoaded Then ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
            EnableDisableControl(Me.txtSalary23, "Enabled")
        End If
        txtSalary23_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 24 handler, the last row covered here. It uses the same index 0 reset and index 1
    ''' notice.
    ''' </summary>
    Private Sub ddFacilityProvided24_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided24.SelectedIndexChanged
        If Me.ddFacilityProvided24.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtSalary24, "Disabled")
            EnableDisableControl(Me.txtAmoRec24, "Disabled")
            EnableDisableControl(Me.txtRentPaid24, "Disabled")
            Me.txtSalary24.Text = "0"
            Me.txtAmoRec24.Text = "0"
            Me.txtRentPaid24.Text = "0"
        Else
            If Me.ddFacilityProvided24.SelectedIndex = 1 Then
                If IsFormLoaded Then ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
            EnableDisableControl(Me.txtSalary24, "Enabled")
        End If
        ' Ends the row 24 update by rerunning its salary handler, as every other row does.
        txtSalary24_TextChanged(sender, e)
    End Sub
End Class
