' Handles selection changes on six facility-provided dropdowns, rows 7 through 12, each paired
' with a txtSalary box and a txtAmoRec box in the same row. Once the form is loaded, a change
' warns that the taxable value will be zero unless index 3 or 4 was chosen. Index 0 also disables
' the row's two boxes and sets them to "0", while any other index enables them. Each handler then
' runs its row's salary TextChanged handler, even before the form is loaded. The warning goes
' through ShowMessageR, which stays silent while AutoValueSender is True.
Partial Public Class frmLunchRefreshmentInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' IsFormLoaded gates the warning and the enabling, so selections made while the form is still
    ''' loading neither prompt nor touch the boxes.
    ''' </summary>
    Private Sub ddFacilityProvided7_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided7.SelectedIndexChanged
        If IsFormLoaded Then

            ' Every index other than 3 and 4 warns, including -1 when nothing is selected; for
            ' example, index 2 warns and leaves the boxes enabled, while index 3 stays silent.
            If ddFacilityProvided7.SelectedIndex <> 3 And ddFacilityProvided7.SelectedIndex <> 4 Then
                ShowMessageR()
            End If
            ' Index 0 both warns and clears. The other indexes re-enable the boxes without
            ' changing their text, so whatever was typed before stays in place.
            If ddFacilityProvided7.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary7, "Disabled")
                EnableDisableControl(txtAmoRec7, "Disabled")
                txtSalary7.Text = "0"
                txtAmoRec7.Text = "0"
            Else
                EnableDisableControl(txtSalary7, "Enabled")
                EnableDisableControl(txtAmoRec7, "Enabled")
            End If
        End If

        ' This call sits outside the IsFormLoaded check, so the salary change logic runs on every
        ' selection change, during loading too, and after any zeroing above. The dropdown's sender
        ' and event args are passed on unchanged.
        txtSalary7_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Same flow as row 7, applied to txtSalary8 and txtAmoRec8.
    ''' </summary>
    Private Sub ddFacilityProvided8_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided8.SelectedIndexChanged

        If IsFormLoaded Then
            If ddFacilityProvided8.SelectedIndex <> 3 And ddFacilityProvided8.SelectedIndex <> 4 Then
                ShowMessageR()
            End If
            If ddFacilityProvided8.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary8, "Disabled")
                EnableDisableControl(txtAmoRec8, "Disabled")
                txtSalary8.Text = "0"
                txtAmoRec8.Text = "0"
            Else
                EnableDisableControl(txtSalary8, "Enabled")
                EnableDisableControl(txtAmoRec8, "Enabled")
            End If
        End If


        txtSalary8_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Same flow as row 7, applied to txtSalary9 and txtAmoRec9.
    ''' </summary>
    Private Sub ddFacilityProvided9_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided9.SelectedIndexChanged
        If IsFormLoaded Then
            If ddFacilityProvided9.SelectedIndex <> 3 And ddFacilityProvided9.SelectedIndex <> 4 Then
                ShowMessageR()
            End If
            If ddFacilityProvided9.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary9, "Disabled")
                EnableDisableControl(txtAmoRec9, "Disabled")
                txtSalary9.Text = "0"
                txtAmoRec9.Text = "0"
            Else
                EnableDisableControl(txtSalary9, "Enabled")
                EnableDisableControl(txtAmoRec9, "Enabled")
            End If
        End If


        txtSalary9_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Row 10 enables and zeroes the control txtsalary10 but ends by calling
    ''' txtSalary10_TextChanged.
    ''' </summary>
    Private Sub ddFacilityProvided10_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided10.SelectedIndexChanged
        If IsFormLoaded Then
            If ddFacilityProvided10.SelectedIndex <> 3 And ddFacilityProvided10.SelectedIndex <> 4 Then
                ShowMessageR()
            End If
            If ddFacilityProvided10.SelectedIndex = 0 Then
                EnableDisableControl(txtsalary10, "Disabled")
                EnableDisableControl(txtAmoRec10, "Disabled")
                txtsalary10.Text = "0"
                txtAmoRec10.Text = "0"
            Else
                EnableDisableControl(txtsalary10, "Enabled")
                EnableDisableControl(txtAmoRec10, "Enabled")
            End If
        End If


        txtSalary10_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Same flow as row 7, applied to txtSalary11 and txtAmoRec11.
    ''' </summary>
    Private Sub ddFacilityProvided11_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided11.SelectedIndexChanged
        If IsFormLoaded Then
            If ddFacilityProvided11.SelectedIndex <> 3 And ddFacilityProvided11.SelectedIndex <> 4 Then
                ShowMessageR()
            End If
            If ddFacilityProvided11.SelectedIndex = 0 Then
                EnableDisableControl(txtSalary11, "Disabled")
                EnableDisableControl(txtAmoRec11, "Disabled")
                txtSalary11.Text = "0"
                txtAmoRec11.Text = "0"
            Else
                EnableDisableControl(txtSalary11, "Enabled")
                EnableDisableControl(txtAmoRec11, "Enabled")
            End If
        End If


        txtSalary11_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Same flow as row 7, applied to txtSalary12 and txtAmoRec12.
    ''' </summary>
    Private Sub ddFacilityProvided12_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided12.SelectedIndexChanged
        If IsFormLoaded Then
            If ddFacilityProvided12.SelectedIndex <> 3 And ddFacilityProvided12.SelectedIndex <> 4 Then
                ShowMessageR()
            End If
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

        txtSalary12_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' This is the one warning shared by all six rows, so changing its text or condition affects
    ''' every row at once.
    ''' </summary>
    Public Sub ShowMessageR()
        ' The prompt appears only while AutoValueSender is False; setting it to True silences the
        ' warning without changing the enabling or zeroing done by the handlers.
        If AutoValueSender = False Then
            ShowMessage("Taxable Value of Perquisite will be Zero", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub


End Class
