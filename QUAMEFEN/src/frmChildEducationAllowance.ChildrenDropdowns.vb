' Manages up to 24 per-child rows on the education allowance form. Each row N has a dropdown
' ddlNoOfChildrenN, two text boxes txtAllowanceReceivedN and txtEAN, and a menu item MIN. Rows are
' linked only by the numeric suffix in their control names, so MI7, ddlNoOfChildren7, txtEA7 and
' ErrProv(6) all belong to row 7. Once IsFormLoaded is set, changing a dropdown resets its row's
' boxes when index 0 is chosen, then calls that row's txtAllowanceReceived TextChanged handler
' directly. Clicking a menu item first validates every visible dropdown. If that passes, it calls
' SaveDT, opens frmChildEducationInfoAllowance modally, and reruns the form's Load handler.
Option Compare Text
Imports Telerik.WinControls.UI
Imports DataAccessLayer
Partial Public Class frmChildEducationAllowance
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' For row counter (1 to 24), when its dropdown is on index 0, disables both of the row's boxes
    ''' and forces their text to "0". Any other index leaves the boxes as they are, so re-enabling
    ''' is left to other code. A counter outside 1 to 24 matches no block and does nothing. The 24
    ''' blocks differ only in the numeric suffix of the control names, so a new row needs a new
    ''' block here as well as a new handler below.
    ''' </summary>
    Private Sub DropDownEnableDisable(ByVal counter As Integer)
        ' Example: DropDownEnableDisable(1) with ddlNoOfChildren1.SelectedIndex = 0 disables
        ' txtAllowanceReceived1 and txtEA1 and sets both to "0". With SelectedIndex = 2, nothing
        ' changes.
        If counter = 1 Then
            If ddlNoOfChildren1.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived1, "Disabled")
                EnableDisableControl(txtEA1, "Disabled")
                ' Writing "0" rather than clearing the text keeps both boxes holding a numeric
                ' value after they are disabled.
                txtAllowanceReceived1.Text = "0"
                txtEA1.Text = "0"
            End If
        End If
        ' The blocks are independent If statements rather than ElseIf, but since counter can equal
        ' only one value, at most one block runs per call.
        If counter = 2 Then
            If ddlNoOfChildren2.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived2, "Disabled")
                EnableDisableControl(txtEA2, "Disabled")
                txtAllowanceReceived2.Text = "0"
                txtEA2.Text = "0"
            End If
        End If
        If counter = 3 Then
            If ddlNoOfChildren3.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived3, "Disabled")
                EnableDisableControl(txtEA3, "Disabled")
                txtAllowanceReceived3.Text = "0"
                txtEA3.Text = "0"
            End If
        End If
        If counter = 4 Then
            If ddlNoOfChildren4.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived4, "Disabled")
                EnableDisableControl(txtEA4, "Disabled")
                txtAllowanceReceived4.Text = "0"
                txtEA4.Text = "0"
            End If
        End If
        If counter = 5 Then
            If ddlNoOfChildren5.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived5, "Disabled")
                EnableDisableControl(txtEA5, "Disabled")
                txtAllowanceReceived5.Text = "0"
                txtEA5.Text = "0"
            End If
        End If
        If counter = 6 Then
            If ddlNoOfChildren6.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived6, "Disabled")
                EnableDisableControl(txtEA6, "Disabled")
                txtAllowanceReceived6.Text = "0"
                txtEA6.Text = "0"
            End If
        End If
        If counter = 7 Then
            If ddlNoOfChildren7.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived7, "Disabled")
                EnableDisableControl(txtEA7, "Disabled")
                txtAllowanceReceived7.Text = "0"
                txtEA7.Text = "0"
            End If
        End If
        If counter = 8 Then
            If ddlNoOfChildren8.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived8, "Disabled")
                EnableDisableControl(txtEA8, "Disabled")
                txtAllowanceReceived8.Text = "0"
                txtEA8.Text = "0"
            End If
        End If
        If counter = 9 Then
            If ddlNoOfChildren9.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived9, "Disabled")
                EnableDisableControl(txtEA9, "Disabled")
                txtAllowanceReceived9.Text = "0"
                txtEA9.Text = "0"
            End If
        End If
        If counter = 10 Then
            If ddlNoOfChildren10.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived10, "Disabled")
                EnableDisableControl(txtEA10, "Disabled")
                txtAllowanceReceived10.Text = "0"
                txtEA10.Text = "0"
            End If
        End If
        If counter = 11 Then
            If ddlNoOfChildren11.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived11, "Disabled")
                EnableDisableControl(txtEA11, "Disabled")
                txtAllowanceReceived11.Text = "0"
                txtEA11.Text = "0"
            End If
        End If
        If counter = 12 Then
            If ddlNoOfChildren12.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived12, "Disabled")
                EnableDisableControl(txtEA12, "Disabled")
                txtAllowanceReceived12.Text = "0"
                txtEA12.Text = "0"
            End If
        End If
        If counter = 13 Then
            If ddlNoOfChildren13.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived13, "Disabled")
                EnableDisableControl(txtEA13, "Disabled")
                txtAllowanceReceived13.Text = "0"
                txtEA13.Text = "0"
            End If
        End If
        If counter = 14 Then
            If ddlNoOfChildren14.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived14, "Disabled")
                EnableDisableControl(txtEA14, "Disabled")
                txtAllowanceReceived14.Text = "0"
                txtEA14.Text = "0"
            End If
        End If
        If counter = 15 Then
            If ddlNoOfChildren15.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived15, "Disabled")
                EnableDisableControl(txtEA15, "Disabled")
                txtAllowanceReceived15.Text = "0"
                txtEA15.Text = "0"
            End If
        End If
        If counter = 16 Then
            If ddlNoOfChildren16.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived16, "Disabled")
                EnableDisableControl(txtEA16, "Disabled")
                txtAllowanceReceived16.Text = "0"
                txtEA16.Text = "0"
            End If
        End If
        If counter = 17 Then
            If ddlNoOfChildren17.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived17, "Disabled")
                EnableDisableControl(txtEA17, "Disabled")
                txtAllowanceReceived17.Text = "0"
                txtEA17.Text = "0"
            End If
        End If
        If counter = 18 Then
            If ddlNoOfChildren18.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived18, "Disabled")
                EnableDisableControl(txtEA18, "Disabled")
                txtAllowanceReceived18.Text = "0"
                txtEA18.Text = "0"
            End If
        End If
        If counter = 19 Then
            If ddlNoOfChildren19.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived19, "Disabled")
                EnableDisableControl(txtEA19, "Disabled")
                txtAllowanceReceived19.Text = "0"
                txtEA19.Text = "0"
            End If
        End If
        If counter = 20 Then
            If ddlNoOfChildren20.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived20, "Disabled")
                EnableDisableControl(txtEA20, "Disabled")
                txtAllowanceReceived20.Text = "0"
                txtEA20.Text = "0"
            End If
        End If
        If counter = 21 Then
            If ddlNoOfChildren21.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived21, "Disabled")
                EnableDisableControl(txtEA21, "Disabled")
                txtAllowanceReceived21.Text = "0"
                txtEA21.Text = "0"
            End If
        End If
        If counter = 22 Then
            If ddlNoOfChildren22.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived22, "Disabled")
                EnableDisableControl(txtEA22, "Disabled")
                txtAllowanceReceived22.Text = "0"
                txtEA22.Text = "0"
            End If
        End If
        If counter = 23 Then
            If ddlNoOfChildren23.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived23, "Disabled")
                EnableDisableControl(txtEA23, "Disabled")
                txtAllowanceReceived23.Text = "0"
                txtEA23.Text = "0"
            End If
        End If
        If counter = 24 Then
            If ddlNoOfChildren24.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived24, "Disabled")
                EnableDisableControl(txtEA24, "Disabled")
                txtAllowanceReceived24.Text = "0"
                txtEA24.Text = "0"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each row handler runs only after IsFormLoaded is True, so selection changes raised before
    ''' then leave the row untouched. It then resets the row through DropDownEnableDisable and
    ''' immediately runs the row's allowance TextChanged handler.
    ''' </summary>
    Private Sub ddlNoOfChildren1_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren1.SelectedIndexChanged
        If IsFormLoaded Then
            ' Only row 1 clears all error markers before resetting. Rows 2 to 24 keep any errors
            ' already shown.
            Call ClearAllErrors()
            Call DropDownEnableDisable(1)
            ' The dropdown's own sender and PositionChangedEventArgs are passed on, so the
            ' TextChanged handler receives the dropdown, not the text box, as sender.
            txtAllowanceReceived1_TextChanged(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as row 1 without the error clearing: reset row 2 if index 0 is chosen, then run
    ''' txtAllowanceReceived2_TextChanged. Rows 3 to 24 below repeat this with their own suffix.
    ''' </summary>
    Private Sub ddlNoOfChildren2_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren2.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(2)
            txtAllowanceReceived2_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren3_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren3.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(3)
            txtAllowanceReceived3_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren4_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren4.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(4)
            txtAllowanceReceived4_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren5_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren5.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(5)
            txtAllowanceReceived5_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren6_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren6.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(6)
            txtAllowanceReceived6_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren7_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren7.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(7)
            txtAllowanceReceived7_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren8_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren8.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(8)
            txtAllowanceReceived8_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren9_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren9.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(9)
            txtAllowanceReceived9_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren10_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren10.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(10)
            txtAllowanceReceived10_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren11_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren11.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(11)
            txtAllowanceReceived11_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren12_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren12.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(12)
            txtAllowanceReceived12_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren13_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren13.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(13)
            txtAllowanceReceived13_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren14_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren14.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(14)
            txtAllowanceReceived14_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren15_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren15.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(15)
            txtAllowanceReceived15_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren16_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren16.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(16)
            txtAllowanceReceived16_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren17_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren17.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(17)
            txtAllowanceReceived17_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren18_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren18.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(18)
            txtAllowanceReceived18_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren19_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren19.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(19)
            txtAllowanceReceived19_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren20_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren20.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(20)
            txtAllowanceReceived20_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren21_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren21.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(21)
            txtAllowanceReceived21_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren22_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren22.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(22)
            txtAllowanceReceived22_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren23_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren23.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(23)
            txtAllowanceReceived23_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren24_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren24.SelectedIndexChanged
        If IsFormLoaded Then
            Call DropDownEnableDisable(24)
            txtAllowanceReceived24_TextChanged(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Shows or clears a mandatory-field error for one dropdown on the given ErrorProvider. The
    ''' test is CheckNumericValue of the selected index being 0, so the first list item counts as no
    ''' choice. Both arguments are ByRef but neither reference is reassigned here.
    ''' </summary>
    Public Function SetControlErr(ByRef xObjInput As RadDropDownList, ByRef ErrProv As ErrorProvider) As Boolean
        ' Example: with SelectedIndex 0, CheckNumericValue gives 0 and the mandatory message is
        ' attached. With SelectedIndex 3, the else branch runs instead.
        If CheckNumericValue(xObjInput.SelectedIndex) = 0 Then
            ErrProv.SetError(xObjInput, "The Field is Mandatory and could not left Blank")
        Else
            ' Setting an empty error string on a WinForms ErrorProvider removes the icon for that
            ' control.
            ErrProv.SetError(xObjInput, "")
        End If

    End Function
    ''' <summary>
    ''' One handler serves all 24 menu items, and the clicked item's own name selects its row.
    ''' sender is late-bound here, so sender.name and sender.Tag are resolved at run time.
    ''' </summary>
    Private Sub MI1_Click(sender As Object, e As EventArgs) Handles MI24.Click, MI12.Click, MI11.Click, MI10.Click, MI23.Click, MI22.Click, MI9.Click, MI8.Click, MI7.Click, MI21.Click, MI6.Click, MI3.Click, MI13.Click, MI16.Click, MI14.Click, MI20.Click, MI17.Click, MI5.Click, MI19.Click, MI2.Click, MI4.Click, MI1.Click, MI15.Click, MI18.Click
        ' Example: clicking MI7 gives "ddlNoOfChildren7". Replace removes every "MI" in the name,
        ' not only a leading one.
        Dim DDL As String = "ddlNoOfChildren" & sender.name.Replace("MI", "")
        ' Controls.Find with False searches only Panel2's direct children and returns an array of
        ' matches. A row dropdown nested inside another container on Panel2 would not be found.
        Dim c As Object = Panel2.Controls.Find(DDL, False)
        Dim k As Control = Nothing

        Dim Tempcounter As Integer = 0
        ' k is set only when exactly one control has that name. With zero or several matches, k
        ' stays Nothing, the TypeOf test below is False, and the click does nothing.
        If c.Length = 1 Then
            k = c(0)
        End If
        If TypeOf k Is RadDropDownList Then
            Dim dd As RadDropDownList = CType(k, RadDropDownList)
            ' Validation covers every visible row dropdown on Panel2, not just the one for the
            ' clicked menu item. A single row left on index 0 therefore blocks opening any row.
            If dd.Name.Contains("ddlNoOfChildren") Then
                Call ClearAllErrors()
                For Each ctrl As Control In Panel2.Controls
                    If ctrl.Visible = True Then
                        If ctrl.Name.Contains("ddlNoOfChildren") Then
                            ' Every visible dropdown is tagged "Mandatory" on each click, whatever
                            ' its Tag held before.
                            ctrl.Tag = "Mandatory"
                            ' The text left after removing the prefix is converted implicitly to
                            ' Integer. Each visible dropdown's name must therefore end in a number
                            ' from 1 to 24 that matches an ErrProv slot.
                            Tempcounter = ctrl.Name.Replace("ddlNoOfChildren", "")
                            ' ErrProv is indexed from zero, one provider per row. For example,
                            ' ddlNoOfChildren12 gives Tempcounter 12 and uses ErrProv(11).
                            Call SetControlErr(CType(ctrl, RadDropDownList), ErrProv(Tempcounter - 1))
                            ' A BlinkRate of 0 keeps the error icon steady instead of flashing.
                            ErrProv(Tempcounter - 1).BlinkRate = 0
                        End If
                    End If
                Next
            End If
            ' ErrorFlag is checked first on the per-row providers and then on CompErrProv, and
            ' either one stops the click before anything is saved or opened.
            If ErrorFlag(ErrProv) Then Return
            If ErrorFlag(CompErrProv) Then Return
            ' Only a dropdown showing non-blank text moves on to saving and the dialog. Otherwise
            ' focus goes back to it.
            If k.Text.Trim <> "" Then
                ' WHERE 1=2 matches no rows, so this select returns only the table's column layout
                ' and no existing records. The rows come from the AllowanceChildrenEducation table
                ' in ChildrenEducationAllowanceDetails2021.DSChildrenEducationAllowance.
                Call ClsDLDataManager.SaveDT(ChildrenEducationAllowanceDetails2021.DSChildrenEducationAllowance.Tables("AllowanceChildrenEducation"), "SELECT * FROM AllowanceChildrenEducation WHERE 1=2", "")
                ' The detail dialog receives the selected index as a string, along with the menu
                ' item's Tag converted to a string.
                Dim FrmChildren As New frmChildEducationInfoAllowance(CStr(CType(k, RadDropDownList).SelectedIndex), CStr(sender.Tag))
                FrmChildren.MaximizeBox = False
                ' The dropdown's index is used directly as the child count. For example, index 3
                ' passes NumberOfChildern = 3.
                FrmChildren.NumberOfChildern = CType(k, RadDropDownList).SelectedIndex
                ' ShowDialog blocks until the detail form closes, so the Dispose and reload below
                ' run only after the user is done with it.
                FrmChildren.ShowDialog()
                FrmChildren.Dispose()
                ' Rerunning the Load handler refreshes the form after the dialog may have changed
                ' its data.
                Call frmChildEducationAllowance_Load(sender, e)
            Else
                ' For a blank selection, the dropdown takes focus so the user can choose a value.
                k.Focus()
            End If
        End If
    End Sub
End Class
