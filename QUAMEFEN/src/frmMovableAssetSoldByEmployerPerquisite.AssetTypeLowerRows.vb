' Keeps seven asset rows of the perquisite form, numbered 18 through 24, in step with each row's
' facility dropdown. When a row's dropdown is on its first entry, the handler disables that row's
' input boxes and zeroes two of them. Any other entry re-enables the boxes. Each handler then
' calls the same row's salary TextChanged handler, so the dropdown change reaches whatever that
' handler derives for the row. The seven handlers differ only in the row suffix of the controls
' they touch, so a rule changed in one row must be repeated in all seven to keep the rows alike.
Imports Telerik.WinControls.UI.Data

Partial Public Class frmMovableAssetSoldByEmployerPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub ddFacilityProvided18_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided18.SelectedIndexChanged
        ' Index 0 is the choice that switches row 18 off. The four dependent boxes are locked
        ' through EnableDisableControl, whose string argument chooses the state.
        If Me.ddFacilityProvided18.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtNoOfYears18, "Disabled")
            EnableDisableControl(Me.txtAmoRec18, "Disabled")
            EnableDisableControl(Me.txtAssetCostEmployer18, "Disabled")
            EnableDisableControl(Me.txtRentPaid18, "Disabled")
            ' Only years and amount recovered are reset to "0". The employer asset cost box keeps
            ' its text while disabled.
            Me.txtNoOfYears18.Text = "0"
            Me.txtAmoRec18.Text = "0"
        Else
            ' The Else branch re-enables three boxes but not the rent-paid box, so a later
            ' non-zero selection leaves rent paid in whatever state it already had.
            EnableDisableControl(Me.txtNoOfYears18, "Enabled")
            EnableDisableControl(Me.txtAmoRec18, "Enabled")
            EnableDisableControl(Me.txtAssetCostEmployer18, "Enabled")
        End If
        ' Runs after either branch, so the salary handler sees the zeroed or re-enabled values.
        ' The dropdown's own sender and position arguments are passed straight through.
        txtSalary18_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided19_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided19.SelectedIndexChanged
        ' Row 19 follows the same rules as row 18: index 0 locks four boxes and zeroes years and
        ' amount recovered.
        If Me.ddFacilityProvided19.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtNoOfYears19, "Disabled")
            EnableDisableControl(Me.txtAmoRec19, "Disabled")
            EnableDisableControl(Me.txtAssetCostEmployer19, "Disabled")
            EnableDisableControl(Me.txtRentPaid19, "Disabled")
            Me.txtNoOfYears19.Text = "0"
            Me.txtAmoRec19.Text = "0"
        Else
            EnableDisableControl(Me.txtNoOfYears19, "Enabled")
            EnableDisableControl(Me.txtAmoRec19, "Enabled")
            EnableDisableControl(Me.txtAssetCostEmployer19, "Enabled")
        End If
        ' Called last so the row 19 salary handler works from the values just set above.
        txtSalary19_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided20_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided20.SelectedIndexChanged
        ' Row 20 mirrors row 18. Any selection other than index 0 re-enables years, amount
        ' recovered and employer asset cost.
        If Me.ddFacilityProvided20.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtNoOfYears20, "Disabled")
            EnableDisableControl(Me.txtAmoRec20, "Disabled")
            EnableDisableControl(Me.txtAssetCostEmployer20, "Disabled")
            EnableDisableControl(Me.txtRentPaid20, "Disabled")
            Me.txtNoOfYears20.Text = "0"
            Me.txtAmoRec20.Text = "0"
        Else
            EnableDisableControl(Me.txtNoOfYears20, "Enabled")
            EnableDisableControl(Me.txtAmoRec20, "Enabled")
            EnableDisableControl(Me.txtAssetCostEmployer20, "Enabled")
        End If
        ' Recomputes through the row 20 salary handler after the enable state has been settled.
        txtSalary20_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided21_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided21.SelectedIndexChanged
        ' Row 21 applies the same lock-and-zero rule when its dropdown returns to index 0.
        If Me.ddFacilityProvided21.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtNoOfYears21, "Disabled")
            EnableDisableControl(Me.txtAmoRec21, "Disabled")
            EnableDisableControl(Me.txtAssetCostEmployer21, "Disabled")
            EnableDisableControl(Me.txtRentPaid21, "Disabled")
            Me.txtNoOfYears21.Text = "0"
            Me.txtAmoRec21.Text = "0"
        Else
            EnableDisableControl(Me.txtNoOfYears21, "Enabled")
            EnableDisableControl(Me.txtAmoRec21, "Enabled")
            EnableDisableControl(Me.txtAssetCostEmployer21, "Enabled")
        End If
        txtSalary21_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided22_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided22.SelectedIndexChanged
        ' Row 22 follows the row 18 pattern. Selecting index 0 twice simply writes "0" again, so
        ' repeated selections are harmless.
        If Me.ddFacilityProvided22.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtNoOfYears22, "Disabled")
            EnableDisableControl(Me.txtAmoRec22, "Disabled")
            EnableDisableControl(Me.txtAssetCostEmployer22, "Disabled")
            EnableDisableControl(Me.txtRentPaid22, "Disabled")
            Me.txtNoOfYears22.Text = "0"
            Me.txtAmoRec22.Text = "0"
        Else
            EnableDisableControl(Me.txtNoOfYears22, "Enabled")
            EnableDisableControl(Me.txtAmoRec22, "Enabled")
            EnableDisableControl(Me.txtAssetCostEmployer22, "Enabled")
        End If
        txtSalary22_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided23_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided23.SelectedIndexChanged
        ' Row 23 uses the same index 0 rule. Its rent-paid box is disabled here but never
        ' re-enabled in this handler.
        If Me.ddFacilityProvided23.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtNoOfYears23, "Disabled")
            EnableDisableControl(Me.txtAmoRec23, "Disabled")
            EnableDisableControl(Me.txtAssetCostEmployer23, "Disabled")
            EnableDisableControl(Me.txtRentPaid23, "Disabled")
            Me.txtNoOfYears23.Text = "0"
            Me.txtAmoRec23.Text = "0"
        Else
            EnableDisableControl(Me.txtNoOfYears23, "Enabled")
            EnableDisableControl(Me.txtAmoRec23, "Enabled")
            EnableDisableControl(Me.txtAssetCostEmployer23, "Enabled")
        End If
        txtSalary23_TextChanged(sender, e)
    End Sub

    Private Sub ddFacilityProvided24_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided24.SelectedIndexChanged
        ' Row 24, the last row handled here, repeats the same enable and zero steps.
        If Me.ddFacilityProvided24.SelectedIndex = 0 Then
            EnableDisableControl(Me.txtNoOfYears24, "Disabled")
            EnableDisableControl(Me.txtAmoRec24, "Disabled")
            EnableDisableControl(Me.txtAssetCostEmployer24, "Disabled")
            EnableDisableControl(Me.txtRentPaid24, "Disabled")
            Me.txtNoOfYears24.Text = "0"
            Me.txtAmoRec24.Text = "0"
        Else
            EnableDisableControl(Me.txtNoOfYears24, "Enabled")
            EnableDisableControl(Me.txtAmoRec24, "Enabled")
            EnableDisableControl(Me.txtAssetCostEmployer24, "Enabled")
        End If
        ' Hands off to the row 24 salary handler so that row's dependent values reflect the new
        ' dropdown state.
        txtSalary24_TextChanged(sender, e)
    End Sub

End Class
