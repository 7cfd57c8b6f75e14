' Keeps rows 6 through 24 of the perquisite grid in step when a row's facility drop-down changes.
' Each handler is wired to one drop-down through its Handles clause and does two things in a fixed
' order. First it passes its row number to DropDownEnableDisable, and then it calls that row's
' salary text-change handler so the row's amounts are recomputed. The IsFormLoaded flag on the
' form gates both steps. Until it is True, selection changes in these drop-downs change neither
' the fields' enabled state nor the amounts.
Option Strict Off
Option Explicit On
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Data.SqlClient
Partial Public Class frmAnyOtherPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Handles row 6. Rows 6 through 24 each have a handler of this same shape, differing only in
    ''' the row number. The number passed and the control suffixes must agree: ddFacilityProvided9
    ''' passes 9 and calls txtSalary9_TextChanged.
    ''' </summary>
    Private Sub ddFacilityProvided6_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided6.SelectedIndexChanged
        ' While IsFormLoaded is anything but True, the handler returns without touching the row.
        ' Selections made before the flag is set therefore leave the row's enabled state and
        ' amounts as they were until the next change after loading.
        If Me.IsFormLoaded = True Then
            ' Keep this order. The row's fields are enabled or disabled first, so the
            ' recalculation below runs on the row as the new facility choice leaves it.
            DropDownEnableDisable(6)
            ' The salary handler is reused to recompute this row's amounts. It receives the
            ' drop-down as sender and position-change arguments, not a text box with text-change
            ' arguments.
            Call txtSalary6_TextChanged(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Same steps as row 6, for row 7.
    ''' </summary>
    Private Sub ddFacilityProvided7_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided7.SelectedIndexChanged
        ' Row 7 is guarded by the same flag as row 6. The check is made again on every selection
        ' change, not once per form.
        If Me.IsFormLoaded = True Then
            DropDownEnableDisable(7)
            Call txtSalary7_TextChanged(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Rows 8 onward carry no summary but follow the row 6 steps exactly, with 8 as the row
    ''' argument and txtSalary8 as the recalculation target.
    ''' </summary>
    Private Sub ddFacilityProvided8_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided8.SelectedIndexChanged
        If Me.IsFormLoaded = True Then
            DropDownEnableDisable(8)
            Call txtSalary8_TextChanged(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' For row 9 the three places that must agree are the Handles clause on ddFacilityProvided9,
    ''' the argument 9, and the call to txtSalary9_TextChanged.
    ''' </summary>
    Private Sub ddFacilityProvided9_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided9.SelectedIndexChanged
        If Me.IsFormLoaded = True Then
            DropDownEnableDisable(9)
            Call txtSalary9_TextChanged(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' From row 10 the control suffixes have two digits. The integer passed must still equal the
    ''' suffix, so here 10 goes to DropDownEnableDisable alongside txtSalary10_TextChanged.
    ''' </summary>
    Private Sub ddFacilityProvided10_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided10.SelectedIndexChanged
        If Me.IsFormLoaded = True Then
            DropDownEnableDisable(10)
            Call txtSalary10_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddFacilityProvided11_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided11.SelectedIndexChanged
        If Me.IsFormLoaded = True Then
            DropDownEnableDisable(11)
            Call txtSalary11_TextChanged(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' A mismatch between the argument and the salary handler would enable or disable one row's
    ''' fields while recomputing another row's amounts.
    ''' </summary>
    Private Sub ddFacilityProvided12_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided12.SelectedIndexChanged
        If Me.IsFormLoaded = True Then
            DropDownEnableDisable(12)
            Call txtSalary12_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddFacilityProvided13_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided13.SelectedIndexChanged
        If Me.IsFormLoaded = True Then
            DropDownEnableDisable(13)
            Call txtSalary13_TextChanged(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' The sender passed on is ddFacilityProvided14 itself, so the salary handler sees the
    ''' drop-down, not txtSalary14, as the source.
    ''' </summary>
    Private Sub ddFacilityProvided14_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided14.SelectedIndexChanged
        If Me.IsFormLoaded = True Then
            DropDownEnableDisable(14)
            Call txtSalary14_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddFacilityProvided15_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided15.SelectedIndexChanged
        If Me.IsFormLoaded = True Then
            DropDownEnableDisable(15)
            Call txtSalary15_TextChanged(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' When adding or copying a row handler, change the Handles control, the DropDownEnableDisable
    ''' argument and the txtSalary handler name together. Editing only one of them splits the row's
    ''' updates across two rows.
    ''' </summary>
    Private Sub ddFacilityProvided16_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided16.SelectedIndexChanged
        If Me.IsFormLoaded = True Then
            DropDownEnableDisable(16)
            Call txtSalary16_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddFacilityProvided17_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided17.SelectedIndexChanged
        If Me.IsFormLoaded = True Then
            DropDownEnableDisable(17)
            Call txtSalary17_TextChanged(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' As in every row, enabling runs before recalculation. For row 18 the amounts are therefore
    ''' computed on fields already set for the new facility choice.
    ''' </summary>
    Private Sub ddFacilityProvided18_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided18.SelectedIndexChanged
        If Me.IsFormLoaded = True Then
            DropDownEnableDisable(18)
            Call txtSalary18_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddFacilityProvided19_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided19.SelectedIndexChanged
        If Me.IsFormLoaded = True Then
            DropDownEnableDisable(19)
            Call txtSalary19_TextChanged(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Row 20 follows the same flag check, enable step and recalculation step, with 20 throughout.
    ''' </summary>
    Private Sub ddFacilityProvided20_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided20.SelectedIndexChanged
        If Me.IsFormLoaded = True Then
            DropDownEnableDisable(20)
            Call txtSalary20_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddFacilityProvided21_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided21.SelectedIndexChanged
        If Me.IsFormLoaded = True Then
            DropDownEnableDisable(21)
            Call txtSalary21_TextChanged(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' For row 22, a selection change while the form is loaded runs DropDownEnableDisable(22) and
    ''' then txtSalary22_TextChanged, in that order.
    ''' </summary>
    Private Sub ddFacilityProvided22_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided22.SelectedIndexChanged
        If Me.IsFormLoaded = True Then
            DropDownEnableDisable(22)
            Call txtSalary22_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddFacilityProvided23_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided23.SelectedIndexChanged
        If Me.IsFormLoaded = True Then
            DropDownEnableDisable(23)
            Call txtSalary23_TextChanged(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Row 24 is the last row handled by this shape, and 24 is the highest row number passed to
    ''' DropDownEnableDisable by these handlers.
    ''' </summary>
    Private Sub ddFacilityProvided24_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided24.SelectedIndexChanged
        If Me.IsFormLoaded = True Then
            DropDownEnableDisable(24)
            Call txtSalary24_TextChanged(sender, e)
        End If
    End Sub
End Class
