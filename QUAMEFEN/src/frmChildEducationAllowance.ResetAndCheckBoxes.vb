' Handles the reset, cancel and select-all actions of the child education allowance form, and
' positions its totals row. The reset handler deletes database rows in one of two modes, chosen by
' CheckBoxMain. With CheckBoxMain ticked it deletes every entry under the summary and zeroes the
' summary totals. Otherwise it deletes only the rows whose check boxes are ticked, using each
' box's Tag as the row ID. The check box handlers keep CheckBoxMain, the 24 row boxes and
' resetButton's Enabled state consistent, and both reset paths reload the form through its Load
' handler.
Imports DataAccessLayer
Imports System.Data.SqlClient

Partial Public Class frmChildEducationAllowance
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Every deletion needs a Yes from ShowMessage before anything is written. Answering No to the
    ''' first prompt of either branch exits at once.
    ''' </summary>
    Private Sub resetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles resetButton.Click

        ' CheckBoxMain chooses the mode. Ticked means the whole summary is cleared; unticked means
        ' only the individually ticked rows are removed.
        If CheckBoxMain.Checked Then

            If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then

                ' A second confirmation guards the full wipe. A No here skips the deletes and
                ' leaves the form as it is, without reloading.
                If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    ' The detail rows go first because this subquery finds them through
                    ' AllowanceChildrenEducation. If the parent rows were deleted first, the
                    ' subquery would match nothing and the detail rows would be left behind.
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId IN(SELECT ID FROM AllowanceChildrenEducation Where AllowanceChildrenEducationSummaryId In('" & ParentRefID & "'))", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE AllowanceChildrenEducationSummaryId='" & ParentRefID & "'", True)
                    ' The summary row is kept and its amounts and flags are set to 0. It is
                    ' matched on SalaryObject.Salaryid, whereas the two deletes above filter on
                    ' ParentRefID.
                    ClsDLDataManager.executequery("UPDATE AllowanceChildrenEducationSummary SET AllowanceReceived=0, ExemptedAllowance=0, TaxableAllowance=0, IsAllowanceComputed=0, IsYearly=0 WHERE ParentRefId='" & SalaryObject.Salaryid & "'", True)

                    ' CheckBoxMain's handler is attached to Click, not to a check-state event, so
                    ' clearing it in code does not run the loop that unticks the row boxes.
                    CheckBoxMain.Checked = False

                    ' Calling the Load handler directly rebuilds the form from the emptied tables.
                    frmChildEducationAllowance_Load(sender, e)

                    ClearAllErrors()
                End If

            Else
                Exit Sub
            End If
        Else
            If ShowMessage("Do you want to delete all blank entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then

                ' The in-memory AllowanceChildrenEducation table is saved before the ticked rows
                ' are deleted, so pending edits to the remaining rows reach the database before
                ' the reload below. The WHERE 1=2 query returns no rows and only supplies the
                ' column layout for the save.
                ClsDLDataManager.SaveDT(ChildrenEducationAllowanceDetails2021.DSChildrenEducationAllowance.Tables("AllowanceChildrenEducation"), "SELECT * FROM AllowanceChildrenEducation WHERE 1=2", "")

                ' The 24 blocks below are identical. Each box's Tag holds the
                ' AllowanceChildrenEducation ID of its row: the detail rows for that ID are
                ' deleted first, then the row itself. Unticking the box raises CheckStateChanged,
                ' which runs CheckBox1_CheckStateChanged and recomputes CheckBoxMain and
                ' resetButton.
                If CheckBox1.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox1.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox1.Tag & "'", True)
                    CheckBox1.Checked = False
                End If

                If CheckBox2.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox2.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox2.Tag & "'", True)
                    CheckBox2.Checked = False
                End If

                If CheckBox3.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox3.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox3.Tag & "'", True)
                    CheckBox3.Checked = False
                End If

                If CheckBox4.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox4.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox4.Tag & "'", True)
                    CheckBox4.Checked = False
                End If

                If CheckBox5.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox5.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox5.Tag & "'", True)
                    CheckBox5.Checked = False
                End If

                If CheckBox6.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox6.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox6.Tag & "'", True)
                    CheckBox6.Checked = False
                End If

                If CheckBox7.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox7.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox7.Tag & "'", True)
                    CheckBox7.Checked = False
                End If

                If CheckBox8.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox8.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox8.Tag & "'", True)
                    CheckBox8.Checked = False
                End If

                If CheckBox9.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox9.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox9.Tag & "'", True)
                    CheckBox9.Checked = False
                End If

                If CheckBox10.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox10.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox10.Tag & "'", True)
                    CheckBox10.Checked = False
                End If

                If CheckBox11.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox11.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox11.Tag & "'", True)
                    CheckBox11.Checked = False
                End If

                If CheckBox12.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox12.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox12.Tag & "'", True)
                    CheckBox12.Checked = False
                End If

                If CheckBox13.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox13.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox13.Tag & "'", True)
                    CheckBox13.Checked = False
                End If

                If CheckBox14.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox14.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox14.Tag & "'", True)
                    CheckBox14.Checked = False
                End If

                If CheckBox15.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox15.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox15.Tag & "'", True)
                    CheckBox15.Checked = False
                End If

                If CheckBox16.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox16.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox16.Tag & "'", True)
                    CheckBox16.Checked = False
                End If

                If CheckBox17.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox17.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox17.Tag & "'", True)
                    CheckBox17.Checked = False
                End If

                If CheckBox18.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox18.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox18.Tag & "'", True)
                    CheckBox18.Checked = False
                End If

                If CheckBox19.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox19.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox19.Tag & "'", True)
                    CheckBox19.Checked = False
                End If

                If CheckBox20.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox20.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox20.Tag & "'", True)
                    CheckBox20.Checked = False
                End If

                If CheckBox21.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox21.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox21.Tag & "'", True)
                    CheckBox21.Checked = False
                End If

                If CheckBox22.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox22.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox22.Tag & "'", True)
                    CheckBox22.Checked = False
                End If

                If CheckBox23.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox23.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox23.Tag & "'", True)
                    CheckBox23.Checked = False
                End If

                If CheckBox24.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducationInfo WHERE AllowanceChildrenEducationId='" & CheckBox24.Tag & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenEducation WHERE ID='" & CheckBox24.Tag & "'", True)
                    CheckBox24.Checked = False
                End If

            Else
                ' Declining the prompt leaves the table unsaved and the database and form
                ' untouched.
                Exit Sub
            End If

            ' The reload runs only after every ticked row has been deleted, so the form shows the
            ' remaining rows in one pass.
            frmChildEducationAllowance_Load(sender, e)

            ClearAllErrors()

        End If
    End Sub

    ''' <summary>
    ''' Closes the form without saving or deleting anything.
    ''' </summary>
    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Despite its name, this handler runs on Click, so it fires for user clicks only, not when
    ''' code changes CheckBoxMain.Checked.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxMain.Click
        If CheckBoxMain.Checked Then
            ' Only visible boxes are ticked, so hidden rows are never marked for deletion by
            ' select-all. Each change raises that box's CheckStateChanged, and once the last
            ' visible box is ticked the row handler confirms CheckBoxMain as ticked.
            For Each ctrl As Control In Panel2.Controls
                If TypeOf ctrl Is CheckBox Then
                    If DirectCast(ctrl, CheckBox).Visible Then
                        DirectCast(ctrl, CheckBox).Checked = True
                    End If
                End If
            Next
            resetButton.Enabled = True
        Else
            ' Unticking goes through all 24 boxes by name, hidden ones included. Boxes that were
            ' already clear raise no CheckStateChanged.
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

            CheckBox13.Checked = False
            CheckBox14.Checked = False
            CheckBox15.Checked = False
            CheckBox16.Checked = False
            CheckBox17.Checked = False
            CheckBox18.Checked = False
            CheckBox19.Checked = False
            CheckBox20.Checked = False
            CheckBox21.Checked = False
            CheckBox22.Checked = False
            CheckBox23.Checked = False
            CheckBox24.Checked = False

            resetButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Shared by all 24 row check boxes. It re-derives resetButton's Enabled state and CheckBoxMain
    ''' from the current ticks in Panel2, not from the box that changed.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox12.CheckStateChanged, CheckBox7.CheckStateChanged, CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged, CheckBox4.CheckStateChanged, CheckBox3.CheckStateChanged, CheckBox5.CheckStateChanged, CheckBox2.CheckStateChanged, CheckBox6.CheckStateChanged, CheckBox1.CheckStateChanged, CheckBox24.CheckStateChanged, CheckBox23.CheckStateChanged, CheckBox22.CheckStateChanged, CheckBox13.CheckStateChanged, CheckBox16.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox17.CheckStateChanged, CheckBox21.CheckStateChanged, CheckBox20.CheckStateChanged, CheckBox19.CheckStateChanged, CheckBox15.CheckStateChanged, CheckBox18.CheckStateChanged
        ' Any untick clears the select-all box at once. Because CheckBoxMain reacts only to Click,
        ' this does not cascade into unticking the other rows.
        If Not DirectCast(sender, CheckBox).Checked Then
            CheckBoxMain.Checked = False
        End If

        Dim isAnyChecked As Boolean = False
        Dim isAllChecked As Boolean
        Dim ctrl As Control

        ' This scan ignores Visible, so a ticked hidden box would still keep resetButton enabled.
        ' It stops at the first ticked box found.
        For Each ctrl In Panel2.Controls
            If TypeOf ctrl Is CheckBox Then
                If DirectCast(ctrl, CheckBox).Checked Then
                    isAnyChecked = True
                    Exit For
                End If
            End If
        Next

        If isAnyChecked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If

        ' This check, unlike the one above, counts only visible boxes. If no box in Panel2 is
        ' visible, isAllChecked stays True and CheckBoxMain gets ticked.
        isAllChecked = True
        For Each chk As Control In Panel2.Controls
            If TypeOf chk Is CheckBox Then
                If DirectCast(chk, CheckBox).Visible Then
                    If Not DirectCast(chk, CheckBox).Checked Then
                        isAllChecked = False
                    End If
                End If
            End If
        Next

        ' The select-all box is only ever set here, never cleared, so a partial selection leaves
        ' whatever state the untick branch above produced. For example, with 3 visible rows and 2
        ' ticked, isAllChecked is False and CheckBoxMain is unchanged. Ticking the third sets it
        ' True.
        If isAllChecked Then
            CheckBoxMain.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Resizes Panel2 to the given height and moves the add-row label and the totals row just below
    ''' it. The parameter is ByVal, so adding 42 does not change the caller's variable.
    ''' </summary>
    Public Sub TotalFieldLocation(ByVal pnlHeight As Integer)
        Panel2.Height = pnlHeight
        ' The row's Y is the new height plus 42. For example, pnlHeight 300 gives a panel 300 high
        ' and totals at Y 342. This value is used directly as Y in the form's coordinates and does
        ' not add Panel2's own top position.
        pnlHeight = pnlHeight + 42
        ' AddNewRowLabel is pinned to X 4, while the totals label and text boxes keep their
        ' current X and move only vertically.
        AddNewRowLabel.Location = New Point(4, pnlHeight)
        totalLabel.Location = New Point(totalLabel.Location.X, pnlHeight)
        txtAllowanceReceivedTotal.Location = New Point(txtAllowanceReceivedTotal.Location.X, pnlHeight)
        txtEATotal.Location = New Point(txtEATotal.Location.X, pnlHeight)
        txtTaxablePerquisiteTotal.Location = New Point(txtTaxablePerquisiteTotal.Location.X, pnlHeight)
    End Sub

End Class
