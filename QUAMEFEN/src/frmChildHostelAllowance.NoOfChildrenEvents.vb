' Keeps 24 numbered rows of this form in step, where each row N has a dropdown ddlNoOfChildrenN,
' two text boxes txtAllowanceReceivedN and txtEAN, and a menu item MIN. When a row's dropdown
' moves to index 0, the row's two boxes are zeroed and disabled, and its TextChanged handler is
' rerun. A menu item click checks every visible dropdown through the ErrProv array, where row N
' uses slot N-1. Only if ErrorFlag finds no errors does it save the AllowanceChildrenHostel table,
' show frmChildHostelInfoAllowance modally, and then rerun the form's Load handler. The row number
' is carried only in control names, so renaming a control breaks the link.
Option Compare Text
Imports DataAccessLayer
Imports GenricClass
Imports System.Data.SqlClient
Imports LicenseModule
Imports System.ValueType
Imports System.Math
Imports System.ServiceProcess

Partial Public Class frmChildHostelAllowance
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Resets one row when its dropdown sits on the first entry. counter picks the row and must be
    ''' 1 to 24; any other value matches no block and does nothing. The 24 blocks are identical
    ''' apart from the suffix, so a change to one must be repeated in all of them.
    ''' </summary>
    Private Sub DropDownEnableDisable(ByVal counter As Integer)
        If counter = 1 Then
            ' Index 0 is the only case handled. A non-zero selection leaves both boxes exactly as
            ' they were, so this method never re-enables a row.
            If ddlNoOfChildren1.SelectedIndex = 0 Then
                EnableDisableControl(txtAllowanceReceived1, "Disabled")
                EnableDisableControl(txtEA1, "Disabled")
                ' The boxes are set to "0" rather than cleared, so the rerun TextChanged handler
                ' and any later sum read a number instead of an empty string.
                txtAllowanceReceived1.Text = "0"
                txtEA1.Text = "0"
            End If
        End If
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
        ' Same pattern as row 1, for row 20. For example, DropDownEnableDisable(20) with
        ' ddlNoOfChildren20.SelectedIndex = 0 disables txtAllowanceReceived20 and txtEA20 and sets
        ' both to "0".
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
    ''' Runs when row 1's dropdown changes. It resets the row when needed, then calls the row's
    ''' TextChanged handler directly so that values depending on txtAllowanceReceived1 are worked
    ''' out again. The same sender and event args are passed on, so that handler receives the
    ''' dropdown as sender.
    ''' </summary>
    Private Sub ddlNoOfChildren1_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren1.SelectedIndexChanged
        ' Selection changes raised while IsFormLoaded is not True are ignored. Filling the
        ' dropdowns therefore does not zero or disable rows.
        If IsFormLoaded = True Then
            ' Only row 1's handler clears all error marks before resetting. The handlers for rows
            ' 2 to 24 go straight to DropDownEnableDisable.
            ClearAllErrors()
            DropDownEnableDisable(1)
            ' The order matters. DropDownEnableDisable runs first, so the handler already sees the
            ' "0" written into a reset row.
            txtAllowanceReceived1_TextChanged(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Rows 2 to 24 repeat this handler with their own number. Each number passed to
    ''' DropDownEnableDisable must match the dropdown named in the Handles clause, or the wrong row
    ''' gets reset.
    ''' </summary>
    Private Sub ddlNoOfChildren2_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren2.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(2)
            txtAllowanceReceived2_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren3_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren3.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(3)
            txtAllowanceReceived3_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren4_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren4.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(4)
            txtAllowanceReceived4_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren5_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren5.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(5)
            txtAllowanceReceived5_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren6_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren6.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(6)
            txtAllowanceReceived6_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren7_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren7.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(7)
            txtAllowanceReceived7_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren8_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren8.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(8)
            txtAllowanceReceived8_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren9_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren9.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(9)
            txtAllowanceReceived9_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren10_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren10.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(10)
            txtAllowanceReceived10_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren11_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren11.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(11)
            txtAllowanceReceived11_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren12_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren12.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(12)
            txtAllowanceReceived12_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren13_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren13.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(13)
            txtAllowanceReceived13_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren14_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren14.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(14)
            txtAllowanceReceived14_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren15_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren15.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(15)
            txtAllowanceReceived15_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren16_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren16.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(16)
            txtAllowanceReceived16_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren17_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren17.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(17)
            txtAllowanceReceived17_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren18_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren18.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(18)
            txtAllowanceReceived18_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren19_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren19.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(19)
            txtAllowanceReceived19_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren20_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren20.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(20)
            txtAllowanceReceived20_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren21_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren21.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(21)
            txtAllowanceReceived21_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren22_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren22.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(22)
            txtAllowanceReceived22_TextChanged(sender, e)
        End If
    End Sub
    Private Sub ddlNoOfChildren23_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren23.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(23)
            txtAllowanceReceived23_TextChanged(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' This is the last row. DropDownEnableDisable has no block beyond 24, so adding a 25th row
    ''' needs a new block there as well as a new handler here.
    ''' </summary>
    Private Sub ddlNoOfChildren24_SelectedIndexChanged(sender As System.Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlNoOfChildren24.SelectedIndexChanged
        If IsFormLoaded = True Then
            DropDownEnableDisable(24)
            txtAllowanceReceived24_TextChanged(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Marks a dropdown on the given ErrorProvider. It uses the same rule as DropDownEnableDisable,
    ''' in which the first entry counts as no choice. The result is never assigned, so callers in
    ''' this file ignore it.
    ''' </summary>
    Public Function SetControlErr(ByRef xObjInput As Telerik.WinControls.UI.RadDropDownList, ByRef ErrProv As System.Windows.Forms.ErrorProvider) As Boolean
        ' The selected index goes through CheckNumericValue, and a result of 0 gets the mandatory
        ' message. Any other value clears the mark by setting an empty error string.
        If CheckNumericValue((xObjInput.SelectedIndex)) = 0 Then
            ErrProv.SetError(xObjInput, "The Field is Mandatory and could not left Blank")
        Else
            ErrProv.SetError(xObjInput, "")
        End If
    End Function

    ''' <summary>
    ''' One handler serves all 24 menu items. The item's own name gives the row, so MI7 acts on
    ''' ddlNoOfChildren7, and its Tag is passed on to the detail dialog.
    ''' </summary>
    Private Sub MI1_Click(sender As System.Object, e As System.EventArgs) Handles MI24.Click, MI12.Click, MI11.Click, MI10.Click, MI23.Click, MI22.Click, MI9.Click, MI8.Click, MI7.Click, MI21.Click, MI6.Click, MI3.Click, MI13.Click, MI16.Click, MI14.Click, MI20.Click, MI17.Click, MI5.Click, MI19.Click, MI2.Click, MI4.Click, MI1.Click, MI15.Click, MI18.Click

        Dim strName As String
        ' sender is late-bound here. For example, "MI12" with "MI" removed gives "12", so strName
        ' becomes "ddlNoOfChildren12".
        strName = "ddlNoOfChildren" & sender.name.Replace("MI", "")
        Dim ctrls As Object
        ' The search is by control name within Panel2 only. Passing False skips nested containers,
        ' so the dropdowns must sit directly on Panel2.
        ctrls = Me.Panel2.Controls.Find("" & strName & "", False)
        Dim a As Integer = 0
        Dim c As Control = Nothing
        ' The click goes on only when exactly one control matches. With zero or several matches c
        ' stays Nothing, and the handler does nothing.
        If ctrls.Length = 1 Then
            c = ctrls(0)
        End If
        If c Is Nothing Then
        ElseIf TypeOf c Is Telerik.WinControls.UI.RadDropDownList Then
            Dim ddlchild As Telerik.WinControls.UI.RadDropDownList
            ddlchild = c
            If ddlchild.Name.Contains("ddlNoOfChildren") = True Then

                ' Errors from earlier checks are wiped first, so the marks that remain come only
                ' from this pass.
                ClearAllErrors()
                ' Every visible row is checked, not just the clicked one. A blank dropdown in any
                ' other visible row can therefore block the dialog. Hidden rows are skipped, so
                ' rows beyond the current child count are not required.
                For Each c1 As Control In Panel2.Controls
                    If c1.Visible = True Then
                        If c1.Name.Contains("ddlNoOfChildren") = True Then
                            c1.Tag = "Mandatory"
                            ' The number left after removing the prefix is converted to Integer
                            ' implicitly. For example, "ddlNoOfChildren5" gives a = 5.
                            a = c1.Name.Replace("ddlNoOfChildren", "")
                            ' ErrProv is indexed from zero, so row 5 is marked on ErrProv(4). A
                            ' dropdown whose number is outside 1 to 24 would point past the array.
                            SetControlErr(c1, ErrProv(a - 1))
                            ' A blink rate of 0 keeps the error icon steady instead of flashing.
                            ErrProv(a - 1).BlinkRate = 0
                        End If
                    End If
                Next
            End If
            ' If ErrorFlag reports errors on the row providers, the click stops here. Nothing is
            ' saved and the dialog does not open, which leaves the marks visible to the user.
            If ErrorFlag(ErrProv) = True Then
                Exit Sub
            End If
            ' Errors on CompErrProv also block the dialog, even when every row is valid.
            If ErrorFlag(CompErrProv) = True Then
                Exit Sub
            End If
            ' An empty dropdown text sends focus back to the control instead of opening the
            ' dialog.
            If c.Text.Trim <> "" Then
                ' The WHERE 1=2 query matches no rows, so it supplies only the table's column
                ' layout while the rows held in DSChildrenHostelAllowance are saved. This save
                ' comes before the dialog and the reload that follows it.
                ClsDLDataManager.SaveDT(ChildrenHostelAllowanceDetails2021.DSChildrenHostelAllowance.Tables("AllowanceChildrenHostel"), "SELECT * FROM AllowanceChildrenHostel WHERE 1=2", "")
                ' The dialog receives the selected index and the clicked menu item's Tag. For
                ' example, index 3 on row 7 gives New frmChildHostelInfoAllowance(3, MI7.Tag).
                Dim frm35C As New frmChildHostelInfoAllowance(ddlchild.SelectedIndex, sender.Tag)
                frm35C.MaximizeBox = False
                ' The same index is also set on NumberOfChildern after construction, so both
                ' routes into the dialog carry one value.
                frm35C.NumberOfChildern = ddlchild.SelectedIndex


                ' ShowDialog blocks until the dialog closes, so the reload below runs only after
                ' the user has finished with it.
                frm35C.ShowDialog()
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here explicitly.
                frm35C.Dispose()
                ' The Load handler is called directly to refresh this form after the dialog. The
                ' menu item and its click args are passed as sender and e.
                Call frmChildHostelAllowance_Load(sender, e)
            Else
                ' Reached only when the dropdown's text is blank. The dropdown is focused so the
                ' user can make a choice before trying again.
                c.Focus()
            End If


        End If

    End Sub
End Class
