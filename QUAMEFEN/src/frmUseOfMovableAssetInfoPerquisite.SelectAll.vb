' Keeps twelve monthly perquisite rows on this form in step with their checkboxes and with a
' master select-all checkbox, all inside Panel1. Ticking a month enables its input boxes, and
' unticking zeroes and disables them. Any change to the asset's actual cost re-runs every month's
' check handler, and the perquisite name is copied into all twelve monthly entries of
' UseOfMovableAssetInfoPerquisiteDetails. Most handlers do nothing until IsFormLoaded is True, so
' values assigned while the form is being built are not recalculated.
Option Compare Text
Imports DataAccessLayer
Partial Public Class frmUseOfMovableAssetInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub CheckBox12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckedChanged
        ' The guard stops this logic from zeroing fields while the form is still loading its saved
        ' values.
        If IsFormLoaded = True Then
            If CheckBox12.Checked Then
                EnableDisableControl(txtAmoRec12, "Enabled")
                EnableDisableControl(txtRentPaid12, "Enabled")
            Else
                'clear control value
                txtAmoRec12.Text = 0
                txtRentPaid12.Text = 0
                txtTP12.Text = 0
                EnableDisableControl(txtAmoRec12, "Disabled")
                EnableDisableControl(txtRentPaid12, "Disabled")
            End If
            ' Runs in both branches, so the month-12 text handler always sees the values just
            ' enabled or just cleared.
            txtSalary12_TextChanged(txtAmoRec12, e)
        End If
    End Sub
    ''' <summary>
    ''' Bound to Click rather than CheckedChanged, so setting CheckBoxMain.Checked in code elsewhere
    ''' does not start this cascade again.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxMain.Click
        If CheckBoxMain.Checked Then
            For Each ctl As Control In Panel1.Controls
                If TypeOf ctl Is CheckBox Then
                    ' Only visible boxes are ticked, so hidden months stay unselected.
                    If CType(ctl, CheckBox).Visible = True Then CType(ctl, CheckBox).Checked = True
                End If
            Next
        Else
            ' Clears all twelve months by name, hidden ones included, and each change raises its
            ' own CheckStateChanged handler.
            CheckBox1.Checked = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
            CheckBox6.Checked = False
            CheckBox7.Checked = False
            CheckBox8.Checked = False
            CheckBox9.Checked = False
            CheckBox10.Checked = False
            CheckBox11.Checked = False
            CheckBox12.Checked = False

        End If
    End Sub
    Private Sub CheckBox1_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckStateChanged, _
                                                                                                                CheckBox2.CheckStateChanged, _
                                                                                                                CheckBox3.CheckStateChanged, _
                                                                                                                CheckBox4.CheckStateChanged, _
                                                                                                                CheckBox5.CheckStateChanged, _
                                                                                                                CheckBox6.CheckStateChanged, _
                                                                                                                CheckBox7.CheckStateChanged, _
                                                                                                                CheckBox8.CheckStateChanged, _
                                                                                                                CheckBox9.CheckStateChanged, _
                                                                                                                CheckBox10.CheckStateChanged, _
                                                                                                                CheckBox11.CheckStateChanged, _
                                                                                                                CheckBox12.CheckStateChanged
        ' Unticking any month unticks the master in code, which raises no Click, so the other
        ' months keep their state.
        Dim cb As CheckBox = CType(sender, CheckBox)
        If cb.Checked = False Then
            CheckBoxMain.Checked = False
        End If

        Dim atLeastOneCheck As Boolean = False
        For Each ctl As Control In Panel1.Controls
            If TypeOf ctl Is CheckBox Then
                If CType(ctl, CheckBox).Checked = True Then
                    atLeastOneCheck = True
                    Exit For
                End If
            End If
        Next
        ' Skips hidden boxes and the master itself. For example, if months 1 to 11 are already
        ' ticked and month 12 is ticked now, every visible month is checked and the master is
        ' ticked.
        Dim AllCheck As Boolean = True
        For Each ctl As Control In Panel1.Controls
            If TypeOf ctl Is CheckBox Then
                If CType(ctl, CheckBox).Visible And Not ctl.Name = "CheckBoxMain" Then
                    ' Only checkboxes placed directly in Panel1.Controls are examined, so boxes
                    ' nested in another container are not counted.
                    If CType(ctl, CheckBox).Checked = False Then AllCheck = False
                End If
            End If
        Next
        If AllCheck Then CheckBoxMain.Checked = True
    End Sub

    Private Sub txtActualCostOfAsset_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtActualCostOfAsset.TextChanged
        If IsFormLoaded = True Then
            ' Each month's handler is given its own checkbox and a Nothing event argument, so
            ' every row re-evaluates against the new cost.
            CheckBox1_CheckedChanged(CheckBox1, Nothing)
            CheckBox2_CheckedChanged(CheckBox2, Nothing)
            CheckBox3_CheckedChanged(CheckBox3, Nothing)
            CheckBox4_CheckedChanged(CheckBox4, Nothing)
            CheckBox5_CheckedChanged(CheckBox5, Nothing)
            CheckBox6_CheckedChanged(CheckBox6, Nothing)
            CheckBox7_CheckedChanged(CheckBox7, Nothing)
            CheckBox8_CheckedChanged(CheckBox8, Nothing)
            CheckBox9_CheckedChanged(CheckBox9, Nothing)
            CheckBox10_CheckedChanged(CheckBox10, Nothing)
            CheckBox11_CheckedChanged(CheckBox11, Nothing)
            CheckBox12_CheckedChanged(CheckBox12, Nothing)
        End If
    End Sub

    Private Sub NameOfPerquisitetxt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameOfPerquisitetxt.TextChanged
        If IsFormLoaded = True Then
            ' Indexes 0 to 11 hold one entry per month, and all twelve receive the same name.
            For i = 0 To 11
                UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteName(i) = NameOfPerquisitetxt.Text
            Next
        End If
    End Sub

End Class
