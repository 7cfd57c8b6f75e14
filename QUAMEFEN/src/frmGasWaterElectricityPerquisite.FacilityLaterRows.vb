' Gates the salary and txtAmoRec inputs for facility rows 15 through 24 of this form, one
' SelectedIndexChanged handler per row dropdown. Choosing the first dropdown entry disables both
' inputs of that row and resets them to "0"; any other entry enables them and keeps what is typed.
' Each handler then calls the same row's txtSalary TextChanged handler directly, so whatever that
' handler does runs after the row's state has changed. The steps run in a fixed order: enable or
' disable, reset on the first entry, then the call.
Partial Public Class frmGasWaterElectricityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub ddFacilityProvided15_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided15.SelectedIndexChanged
        ' Only index 0 disables the row, and every other value enables it, including -1 when the
        ' dropdown has no selection. For example, index 3 enables both boxes and leaves their text
        ' alone.
        If Not ddFacilityProvided15.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary15, "Enabled")
            EnableDisableControl(txtAmoRec15, "Enabled")
        Else
            EnableDisableControl(txtSalary15, "Disabled")
            EnableDisableControl(txtAmoRec15, "Disabled")
            ' Both boxes are set to the string "0" rather than emptied, so the row counts as zero
            ' instead of blank. This runs before the call below, so the TextChanged handler sees
            ' the zeros.
            txtSalary15.Text = "0" : txtAmoRec15.Text = "0"
        End If
        ' Runs even when both texts were already "0". The dropdown's sender and
        ' PositionChangedEventArgs are passed on unchanged, so the TextChanged handler must not
        ' rely on its arguments being a text box or text-change data.
        Call Me.txtSalary15_TextChanged(sender, e)
    End Sub
    Private Sub ddFacilityProvided16_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided16.SelectedIndexChanged
        ' Same rule as row 15. Each row must pair its own dropdown with its own txtSalary and
        ' txtAmoRec boxes, or one row's choice would reset another row's values.
        If Not ddFacilityProvided16.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary16, "Enabled")
            EnableDisableControl(txtAmoRec16, "Enabled")
        Else
            EnableDisableControl(txtSalary16, "Disabled")
            EnableDisableControl(txtAmoRec16, "Disabled")
            txtSalary16.Text = "0" : txtAmoRec16.Text = "0"
        End If
        ' The row 16 TextChanged handler is called even when nothing was reset, so selecting a
        ' non-first entry also causes whatever that handler does.
        Call Me.txtSalary16_TextChanged(sender, e)
    End Sub
    Private Sub ddFacilityProvided17_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided17.SelectedIndexChanged
        If Not ddFacilityProvided17.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary17, "Enabled")
            EnableDisableControl(txtAmoRec17, "Enabled")
        Else
            EnableDisableControl(txtSalary17, "Disabled")
            EnableDisableControl(txtAmoRec17, "Disabled")
            txtSalary17.Text = "0" : txtAmoRec17.Text = "0"
        End If
        Call Me.txtSalary17_TextChanged(sender, e)
    End Sub
    Private Sub ddFacilityProvided18_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided18.SelectedIndexChanged
        ' With index 0, row 18 ends disabled with both texts "0" before its handler is called.
        If Not ddFacilityProvided18.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary18, "Enabled")
            EnableDisableControl(txtAmoRec18, "Enabled")
        Else
            EnableDisableControl(txtSalary18, "Disabled")
            EnableDisableControl(txtAmoRec18, "Disabled")
            txtSalary18.Text = "0" : txtAmoRec18.Text = "0"
        End If
        Call Me.txtSalary18_TextChanged(sender, e)
    End Sub
    Private Sub ddFacilityProvided19_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided19.SelectedIndexChanged
        ' A row is enabled only while its dropdown stays off the first entry; returning to the
        ' first entry resets the values typed earlier.
        If Not ddFacilityProvided19.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary19, "Enabled")
            EnableDisableControl(txtAmoRec19, "Enabled")
        Else
            EnableDisableControl(txtSalary19, "Disabled")
            EnableDisableControl(txtAmoRec19, "Disabled")
            txtSalary19.Text = "0" : txtAmoRec19.Text = "0"
        End If
        Call Me.txtSalary19_TextChanged(sender, e)
    End Sub
    Private Sub ddFacilityProvided20_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided20.SelectedIndexChanged
        ' Row 20 follows the same order, setting the enabled state first, resetting on the first
        ' entry, and calling its handler last.
        If Not ddFacilityProvided20.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary20, "Enabled")
            EnableDisableControl(txtAmoRec20, "Enabled")
        Else
            EnableDisableControl(txtSalary20, "Disabled")
            EnableDisableControl(txtAmoRec20, "Disabled")
            txtSalary20.Text = "0" : txtAmoRec20.Text = "0"
        End If
        Call Me.txtSalary20_TextChanged(sender, e)
    End Sub
    Private Sub ddFacilityProvided21_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided21.SelectedIndexChanged
        ' For row 21, an index of 1 or higher enables both boxes, and 0 disables them.
        If Not ddFacilityProvided21.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary21, "Enabled")
            EnableDisableControl(txtAmoRec21, "Enabled")
        Else
            EnableDisableControl(txtSalary21, "Disabled")
            EnableDisableControl(txtAmoRec21, "Disabled")
            txtSalary21.Text = "0" : txtAmoRec21.Text = "0"
        End If
        Call Me.txtSalary21_TextChanged(sender, e)
    End Sub
    Private Sub ddFacilityProvided22_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided22.SelectedIndexChanged
        ' Row 22 calls its own txtSalary handler, never a neighbour's.
        If Not ddFacilityProvided22.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary22, "Enabled")
            EnableDisableControl(txtAmoRec22, "Enabled")
        Else
            EnableDisableControl(txtSalary22, "Disabled")
            EnableDisableControl(txtAmoRec22, "Disabled")
            txtSalary22.Text = "0" : txtAmoRec22.Text = "0"
        End If
        Call Me.txtSalary22_TextChanged(sender, e)
    End Sub
    Private Sub ddFacilityProvided23_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided23.SelectedIndexChanged
        ' For row 23, a return to the first entry clears both boxes to "0" and disables them.
        If Not ddFacilityProvided23.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary23, "Enabled")
            EnableDisableControl(txtAmoRec23, "Enabled")
        Else
            EnableDisableControl(txtSalary23, "Disabled")
            EnableDisableControl(txtAmoRec23, "Disabled")
            txtSalary23.Text = "0" : txtAmoRec23.Text = "0"
        End If
        Call Me.txtSalary23_TextChanged(sender, e)
    End Sub
    Private Sub ddFacilityProvided24_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided24.SelectedIndexChanged
        ' Row 24 is the last row handled here, and it uses the same two-way rule as rows 15 to 23.
        If Not ddFacilityProvided24.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary24, "Enabled")
            EnableDisableControl(txtAmoRec24, "Enabled")
        Else
            EnableDisableControl(txtSalary24, "Disabled")
            EnableDisableControl(txtAmoRec24, "Disabled")
            txtSalary24.Text = "0" : txtAmoRec24.Text = "0"
        End If
        ' The call is the last step, so row 24's handler sees the final enabled state and values.
        Call Me.txtSalary24_TextChanged(sender, e)
    End Sub

End Class
