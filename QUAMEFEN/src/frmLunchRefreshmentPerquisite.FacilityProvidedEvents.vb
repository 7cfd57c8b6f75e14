' Fourteen handlers, one for each dropdown numbered 11 to 24, keep each row's salary and
' amount-received boxes in step with its facility choice. A handler changes nothing on its row
' until IsFormLoaded is True, so selection changes raised while the form is being filled neither
' prompt nor reset. After loading, any index other than 3 or 4 calls ShowMessageR. Index 0 also
' disables the row's two boxes and writes "0" into them, and any other index enables them. Every
' handler then calls that row's txtSalary TextChanged handler, even before loading has finished.
Partial Public Class frmLunchRefreshmentPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Handles row 11, and is the pattern that every later handler repeats with its own numbered
    ''' controls.
    ''' </summary>
    Private Sub ddFacilityProvided11_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided11.SelectedIndexChanged
        If IsFormLoaded = True Then
            ' The Then branch is empty, so this works as "unless 3 or 4". Indexes 0, 1 and 2, any
            ' other index, and -1 when nothing is selected all reach ShowMessageR.
            If ddFacilityProvided11.SelectedIndex = 3 Or ddFacilityProvided11.SelectedIndex = 4 Then
            Else
                ShowMessageR()
            End If
            ' This test comes after the message step, so choosing index 0 first calls ShowMessageR
            ' and then locks the boxes.
            If ddFacilityProvided11.SelectedIndex = 0 Then
                ' Both boxes are disabled before their text is reset. A later choice other than 0
                ' enables them again but does not restore the earlier figures.
                EnableDisableControl(txtSalary11, "Disabled")
                EnableDisableControl(txtAmoRec11, "Disabled")
                ' The boxes are reset to "0" rather than to empty text, so a numeric value is
                ' still present while they are locked.
                txtSalary11.Text = "0"
                txtAmoRec11.Text = "0"
            Else
                ' Enabling leaves the current text as it is. After a switch from 0 to 2, for
                ' example, both boxes still read "0" until the user edits them.
                EnableDisableControl(txtSalary11, "Enabled")
                EnableDisableControl(txtAmoRec11, "Enabled")
            End If
        End If
        ' This call sits outside the IsFormLoaded check, so it runs on every selection change,
        ' including those raised during loading. It passes this event's sender and
        ' PositionChangedEventArgs on to the salary handler.
        txtSalary11_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 12 follows the same steps as row 11, using ddFacilityProvided12, txtSalary12 and
    ''' txtAmoRec12.
    ''' </summary>
    Private Sub ddFacilityProvided12_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided12.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided12.SelectedIndex = 3 Or ddFacilityProvided12.SelectedIndex = 4 Then
            Else
                ShowMessageR()
            End If
            ' For row 12, index 0 zeroes both boxes after ShowMessageR has already run for that
            ' index.
            If ddFacilityProvided12.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary12, "Disabled")
                EnableDisableControl(txtAmoRec12, "Disabled")
                txtSalary12.Text = "0"
                txtAmoRec12.Text = "0"
            Else
                EnableDisableControl(txtSalary12, "Enabled")
                EnableDisableControl(txtAmoRec12, "Enabled")
            End If
        End If
        ' Runs whether or not the form has loaded, as it does for every row.
        txtSalary12_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 13 uses the same flow. Selecting index 4 skips the message and enables both boxes.
    ''' </summary>
    Private Sub ddFacilityProvided13_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided13.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided13.SelectedIndex = 3 Or ddFacilityProvided13.SelectedIndex = 4 Then
            Else
                ShowMessageR()
            End If
            If ddFacilityProvided13.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary13, "Disabled")
                EnableDisableControl(txtAmoRec13, "Disabled")
                txtSalary13.Text = "0"
                txtAmoRec13.Text = "0"
            Else
                EnableDisableControl(txtSalary13, "Enabled")
                EnableDisableControl(txtAmoRec13, "Enabled")
            End If
        End If
        ' The row-13 salary handler is always called last, after any reset to "0".
        txtSalary13_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 14 uses the same flow. Selecting index 1 calls ShowMessageR and then enables both boxes.
    ''' </summary>
    Private Sub ddFacilityProvided14_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided14.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided14.SelectedIndex = 3 Or ddFacilityProvided14.SelectedIndex = 4 Then
            Else
                ShowMessageR()
            End If
            If ddFacilityProvided14.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary14, "Disabled")
                EnableDisableControl(txtAmoRec14, "Disabled")
                txtSalary14.Text = "0"
                txtAmoRec14.Text = "0"
            Else
                EnableDisableControl(txtSalary14, "Enabled")
                EnableDisableControl(txtAmoRec14, "Enabled")
            End If
        End If
        txtSalary14_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 15 uses the same flow, and only indexes 3 and 4 avoid the message.
    ''' </summary>
    Private Sub ddFacilityProvided15_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided15.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided15.SelectedIndex = 3 Or ddFacilityProvided15.SelectedIndex = 4 Then
            Else
                ShowMessageR()
            End If
            ' Disabling on index 0 applies only to this row's two boxes and leaves other rows
            ' untouched.
            If ddFacilityProvided15.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary15, "Disabled")
                EnableDisableControl(txtAmoRec15, "Disabled")
                txtSalary15.Text = "0"
                txtAmoRec15.Text = "0"
            Else
                EnableDisableControl(txtSalary15, "Enabled")
                EnableDisableControl(txtAmoRec15, "Enabled")
            End If
        End If
        txtSalary15_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 16 uses the same flow. An index of -1 after the list is cleared is treated like any
    ''' non-zero choice.
    ''' </summary>
    Private Sub ddFacilityProvided16_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided16.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided16.SelectedIndex = 3 Or ddFacilityProvided16.SelectedIndex = 4 Then
            Else
                ShowMessageR()
            End If
            If ddFacilityProvided16.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary16, "Disabled")
                EnableDisableControl(txtAmoRec16, "Disabled")
                txtSalary16.Text = "0"
                txtAmoRec16.Text = "0"
            Else
                EnableDisableControl(txtSalary16, "Enabled")
                EnableDisableControl(txtAmoRec16, "Enabled")
            End If
        End If
        txtSalary16_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 17 uses the same flow with its own three numbered controls.
    ''' </summary>
    Private Sub ddFacilityProvided17_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided17.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided17.SelectedIndex = 3 Or ddFacilityProvided17.SelectedIndex = 4 Then
            Else
                ShowMessageR()
            End If
            If ddFacilityProvided17.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary17, "Disabled")
                EnableDisableControl(txtAmoRec17, "Disabled")
                txtSalary17.Text = "0"
                txtAmoRec17.Text = "0"
            Else
                EnableDisableControl(txtSalary17, "Enabled")
                EnableDisableControl(txtAmoRec17, "Enabled")
            End If
        End If
        ' Runs even when IsFormLoaded is False, so loading also triggers the row-17 salary
        ' handler.
        txtSalary17_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 18 uses the same flow. Selecting index 3 enables the boxes without a message.
    ''' </summary>
    Private Sub ddFacilityProvided18_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided18.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided18.SelectedIndex = 3 Or ddFacilityProvided18.SelectedIndex = 4 Then
            Else
                ShowMessageR()
            End If
            If ddFacilityProvided18.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary18, "Disabled")
                EnableDisableControl(txtAmoRec18, "Disabled")
                txtSalary18.Text = "0"
                txtAmoRec18.Text = "0"
            Else
                EnableDisableControl(txtSalary18, "Enabled")
                EnableDisableControl(txtAmoRec18, "Enabled")
            End If
        End If
        txtSalary18_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 19 uses the same flow. Selecting index 2 calls ShowMessageR and enables both boxes.
    ''' </summary>
    Private Sub ddFacilityProvided19_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided19.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided19.SelectedIndex = 3 Or ddFacilityProvided19.SelectedIndex = 4 Then
            Else
                ShowMessageR()
            End If
            If ddFacilityProvided19.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary19, "Disabled")
                EnableDisableControl(txtAmoRec19, "Disabled")
                txtSalary19.Text = "0"
                txtAmoRec19.Text = "0"
            Else
                EnableDisableControl(txtSalary19, "Enabled")
                EnableDisableControl(txtAmoRec19, "Enabled")
            End If
        End If
        txtSalary19_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 20 uses the same flow with its own numbered controls.
    ''' </summary>
    Private Sub ddFacilityProvided20_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided20.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided20.SelectedIndex = 3 Or ddFacilityProvided20.SelectedIndex = 4 Then
            Else
                ShowMessageR()
            End If
            If ddFacilityProvided20.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary20, "Disabled")
                EnableDisableControl(txtAmoRec20, "Disabled")
                txtSalary20.Text = "0"
                txtAmoRec20.Text = "0"
            Else
                EnableDisableControl(txtSalary20, "Enabled")
                EnableDisableControl(txtAmoRec20, "Enabled")
            End If
        End If
        txtSalary20_TextChanged(sender, e)

    End Sub
    ''' <summary>
    ''' Row 21 uses the same flow. Index 0 both calls the message and locks the boxes at "0".
    ''' </summary>
    Private Sub ddFacilityProvided21_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided21.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided21.SelectedIndex = 3 Or ddFacilityProvided21.SelectedIndex = 4 Then
            Else
                ShowMessageR()
            End If
            If ddFacilityProvided21.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary21, "Disabled")
                EnableDisableControl(txtAmoRec21, "Disabled")
                txtSalary21.Text = "0"
                txtAmoRec21.Text = "0"
            Else
                EnableDisableControl(txtSalary21, "Enabled")
                EnableDisableControl(txtAmoRec21, "Enabled")
            End If
        End If
        txtSalary21_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 22 uses the same flow with its own numbered controls.
    ''' </summary>
    Private Sub ddFacilityProvided22_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided22.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided22.SelectedIndex = 3 Or ddFacilityProvided22.SelectedIndex = 4 Then
            Else
                ShowMessageR()
            End If
            If ddFacilityProvided22.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary22, "Disabled")
                EnableDisableControl(txtAmoRec22, "Disabled")
                txtSalary22.Text = "0"
                txtAmoRec22.Text = "0"
            Else
                EnableDisableControl(txtSalary22, "Enabled")
                EnableDisableControl(txtAmoRec22, "Enabled")
            End If
        End If
        txtSalary22_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 23 uses the same flow with its own numbered controls.
    ''' </summary>
    Private Sub ddFacilityProvided23_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided23.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided23.SelectedIndex = 3 Or ddFacilityProvided23.SelectedIndex = 4 Then
            Else
                ShowMessageR()
            End If
            If ddFacilityProvided23.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary23, "Disabled")
                EnableDisableControl(txtAmoRec23, "Disabled")
                txtSalary23.Text = "0"
                txtAmoRec23.Text = "0"
            Else
                EnableDisableControl(txtSalary23, "Enabled")
                EnableDisableControl(txtAmoRec23, "Enabled")
            End If
        End If
        txtSalary23_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 24 is the last row and repeats the same three steps: the message check, the lock or
    ''' unlock, and the salary handler call.
    ''' </summary>
    Private Sub ddFacilityProvided24_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided24.SelectedIndexChanged
        If IsFormLoaded = True Then
            If ddFacilityProvided24.SelectedIndex = 3 Or ddFacilityProvided24.SelectedIndex = 4 Then
            Else
                ShowMessageR()
            End If

            If ddFacilityProvided24.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary24, "Disabled")
                EnableDisableControl(txtAmoRec24, "Disabled")
                txtSalary24.Text = "0"
                txtAmoRec24.Text = "0"
            Else
                EnableDisableControl(txtSalary24, "Enabled")
                EnableDisableControl(txtAmoRec24, "Enabled")
            End If
        End If
        ' Passes this dropdown event's arguments to the row-24 salary handler, as every other row
        ' does.
        txtSalary24_TextChanged(sender, e)
    End Sub
End Class
