' Deletes stored movable-asset perquisite rows and keeps the row check boxes, the master check box
' and the reset button in step. resetButton_Click has two modes, chosen by CheckBoxMain. When it
' is checked, every row stored under ParentRefID is deleted and the summary row is zeroed.
' Otherwise, only rows whose CheckBox1 to CheckBox24 is ticked are deleted, each found by its Tag
' ID and its NOP text. Both modes then rebuild the form through frmEducationPerquisite_Load.
' TotalFieldLocation moves the totals line to sit just below Panel2.
Imports DataAccessLayer

Partial Public Class frmUseOfMovableAssetPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Needs two Yes answers to delete everything, but only one to delete the ticked rows. A No on
    ''' the first prompt in either mode leaves with nothing changed. A No on the second full-delete
    ''' prompt also changes nothing, and it skips the reload and ClearAllErrors.
    ''' </summary>
    Private Sub resetButton_Click(sender As Object, e As EventArgs) Handles resetButton.Click
        If CheckBoxMain.Checked = True Then
            ' First of the two confirmations for the full delete, shown only when CheckBoxMain is
            ' ticked.
            If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                ' Second confirmation. Answering No here drops through to the end of the method
                ' without touching the database or the grid.
                If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                    'Here we need to delete the sub table information first
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "'", True)
                    ' The asset rows go after their Info rows, keyed by the same ParentRefID. The
                    ' summary update below is keyed by SalaryObject.Salaryid instead, so both ids
                    ' must refer to the same summary for the reset to stay consistent.
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "'", True)
                    'at the end we will update summary table but make it as 0, not delete it
                    ClsDLDataManager.executequery("UPDATE PerquisiteUseOfMovableAssetSummary SET  TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0 WHERE ParentRefId='" & SalaryObject.Salaryid & "'", True)
                    ' Setting Checked in code does not raise Click. So
                    ' CheckBoxMain_CheckStateChanged does not run here, and the row boxes are not
                    ' cleared by it.
                    CheckBoxMain.Checked = False
                    'Load the grid by calling the load event, so we dont have to bind it every time
                    frmEducationPerquisite_Load(sender, e)
                    ' Runs only after a completed full delete, once the reload has rebuilt the
                    ' rows.
                    ClearAllErrors()
                End If
            Else
                ' No on the first full-delete prompt.
                Exit Sub
            End If
        Else
            ' Partial mode: only rows whose own check box is ticked are removed.
            If ShowMessage("Do you want to delete all blank entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                'Save blank row
                ClsDLDataManager.SaveDT(UseOfMovableAssetPerquisiteDetails.DSUMAPerquisite.Tables("PerquisiteUseOfMovableAsset"), "SELECT * FROM PerquisiteUseOfMovableAsset WHERE 1=2", "")
                ' The in-memory PerquisiteUseOfMovableAsset table is saved before any delete runs.
                ' Its select text matches no rows, because 1=2 is never true. Each following block
                ' deletes the Info rows that match ParentRefID and the row's NOP name, then the
                ' asset row whose ID is in the box's Tag.
                If CheckBox1.Checked = True Then
                    ' Single quotes in the name are doubled to keep the SQL literal intact. For
                    ' example, a NOP1 text of Owner's car is sent as Owner''s car.
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP1.Text.Replace("'", "''") & "'", True)
                    ' Tag holds the stored row's ID, so a ticked box whose Tag was never set gives
                    ' an empty ID in the WHERE clause.
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox1.Tag & "'", True)
                    ' Unchecking raises CheckStateChanged. The shared handler then clears
                    ' CheckBoxMain and works out again whether resetButton should stay enabled.
                    CheckBox1.Checked = False
                End If
                ' Same pattern for row 2. Each block must pair CheckBoxn with NOPn of the same
                ' number, or it deletes Info rows that belong to a different row.
                If CheckBox2.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP2.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox2.Tag & "'", True)
                    CheckBox2.Checked = False
                End If
                If CheckBox3.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP3.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox3.Tag & "'", True)
                    CheckBox3.Checked = False
                End If
                If CheckBox4.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP4.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox4.Tag & "'", True)
                    CheckBox4.Checked = False
                End If
                If CheckBox5.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP5.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox5.Tag & "'", True)
                    CheckBox5.Checked = False
                End If
                ' The blocks run in order 1 to 24 and are independent of each other. A failure in
                ' one block does not undo the deletes already run in earlier blocks.
                If CheckBox6.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP6.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox6.Tag & "'", True)
                    CheckBox6.Checked = False
                End If
                If CheckBox7.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP7.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox7.Tag & "'", True)
                    CheckBox7.Checked = False
                End If
                If CheckBox8.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP8.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox8.Tag & "'", True)
                    CheckBox8.Checked = False
                End If
                If CheckBox9.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP9.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox9.Tag & "'", True)
                    CheckBox9.Checked = False
                End If
                If CheckBox10.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP10.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox10.Tag & "'", True)
                    CheckBox10.Checked = False
                End If
                If CheckBox11.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP11.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox11.Tag & "'", True)
                    CheckBox11.Checked = False
                End If
                If CheckBox12.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP12.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox12.Tag & "'", True)
                    CheckBox12.Checked = False
                End If
                If CheckBox13.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP13.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox13.Tag & "'", True)
                    CheckBox13.Checked = False
                End If
                If CheckBox14.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP14.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox14.Tag & "'", True)
                    CheckBox14.Checked = False
                End If
                ' Rows 13 to 24 follow exactly the same three steps as the rows above.
                If CheckBox15.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP15.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox15.Tag & "'", True)
                    CheckBox15.Checked = False
                End If
                If CheckBox16.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP16.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox16.Tag & "'", True)
                    CheckBox16.Checked = False
                End If
                If CheckBox17.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP17.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox17.Tag & "'", True)
                    CheckBox17.Checked = False
                End If
                If CheckBox18.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP18.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox18.Tag & "'", True)
                    CheckBox18.Checked = False
                End If
                If CheckBox19.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP19.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox19.Tag & "'", True)
                    CheckBox19.Checked = False
                End If
                If CheckBox20.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP20.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox20.Tag & "'", True)
                    CheckBox20.Checked = False
                End If
                If CheckBox21.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP21.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox21.Tag & "'", True)
                    CheckBox21.Checked = False
                End If
                If CheckBox22.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP22.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox22.Tag & "'", True)
                    CheckBox22.Checked = False
                End If
                If CheckBox23.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP23.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox23.Tag & "'", True)
                    CheckBox23.Checked = False
                End If
                ' Last row box. A 25th row would need its own block here and its own line in the
                ' CheckBoxMain clear list.
                If CheckBox24.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAssetInfo WHERE PerquisiteUseOfMovableAssetSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP24.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteUseOfMovableAsset WHERE ID='" & CheckBox24.Tag & "'", True)
                    CheckBox24.Checked = False
                End If
            Else
                ' No on the blank-entries prompt, so no save and no delete happen.
                Exit Sub
            End If
            ' The reload and error clearing run only in partial mode, after every ticked row has
            ' been handled.
            frmEducationPerquisite_Load(sender, e)
            ' Clears the error markers left from before the deleted rows were removed.
            ClearAllErrors()
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without saving. Only the reset path in this file writes to the database.
    ''' </summary>
    Private Sub cancelButton_Click(sender As Object, e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Bound to Click, not CheckStateChanged, so it reacts only to the user clicking the box. The
    ''' code that sets CheckBoxMain.Checked in the row handler therefore never runs this method, and
    ''' never clears or ticks all the rows as a side effect.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBoxMain.Click
        If CheckBoxMain.Checked = True Then
            ' Only visible boxes in Panel2 are ticked, so hidden rows are never marked for
            ' deletion. Each tick raises the shared row handler, which keeps resetButton enabled.
            For Each controlObj As Control In Panel2.Controls
                If TypeOf controlObj Is CheckBox Then
                    Dim chkBox As CheckBox = controlObj
                    If chkBox.Visible Then
                        chkBox.Checked = True
                    End If
                End If
            Next
            ' Enabled even if Panel2 has no visible boxes, because a ticked CheckBoxMain alone
            ' allows a full delete.
            resetButton.Enabled = True
        Else
            ' Unticking clears all 24 boxes, visible or hidden. This differs from the ticking loop
            ' above, which skips hidden boxes.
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
            ' Nothing is selected after the clear, so reset is disabled.
            resetButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Shared by all 24 row boxes. It runs for both user clicks and changes made in code, such as
    ''' the unchecking in resetButton_Click and the loop in CheckBoxMain_CheckStateChanged.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox10.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox12.CheckStateChanged, CheckBox7.CheckStateChanged, CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged, CheckBox4.CheckStateChanged, CheckBox3.CheckStateChanged, CheckBox5.CheckStateChanged, CheckBox2.CheckStateChanged, CheckBox6.CheckStateChanged, CheckBox1.CheckStateChanged, CheckBox24.CheckStateChanged, CheckBox23.CheckStateChanged, CheckBox22.CheckStateChanged, CheckBox13.CheckStateChanged, CheckBox16.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox17.CheckStateChanged, CheckBox21.CheckStateChanged, CheckBox20.CheckStateChanged, CheckBox19.CheckStateChanged, CheckBox15.CheckStateChanged, CheckBox18.CheckStateChanged
        ' Any row being unticked means not all rows are selected, so the master box is cleared.
        ' Setting it in code does not raise its Click handler, so the other rows keep their ticks.
        If DirectCast(sender, CheckBox).Checked = False Then
            CheckBoxMain.Checked = False
        End If

        'Check after any check whether any check box is check then enabled the reset button
        Dim IsCheckEnable As Boolean = False
        ' Counts every check box in Panel2, hidden ones included. The loop stops at the first
        ' ticked box found.
        For Each controlObj As Control In Panel2.Controls
            If TypeOf controlObj Is CheckBox Then
                Dim chkBox As CheckBox = controlObj
                If chkBox.Checked = True Then
                    IsCheckEnable = True
                    Exit For
                End If
            End If
        Next
        ' Reset is usable only while at least one box in Panel2 is ticked.
        If IsCheckEnable = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If

        'Check whether all box is check
        'Do not check any hidden check box
        Dim IsAllCheck As Boolean = True
        ' Scans every visible box and does not stop early. With no visible boxes, IsAllCheck stays
        ' True.
        For Each controlObj As Control In Panel2.Controls
            If TypeOf controlObj Is CheckBox Then
                Dim chkBox As CheckBox = controlObj
                ' Hidden boxes are skipped, so a hidden unticked row does not prevent the master
                ' box from being ticked.
                If chkBox.Visible Then
                    If chkBox.Checked = False Then
                        IsAllCheck = False
                    End If
                End If
            End If

        Next
        ' Ticking the last visible row ticks CheckBoxMain. For example, with 3 visible rows,
        ' ticking the third sets it. This only sets the master box and never clears it, because
        ' clearing is done by the check at the top of this method.
        If IsAllCheck = True Then
            CheckBoxMain.Checked = True
        End If
    End Sub

    'for relocating total label
    Public Sub TotalFieldLocation(ByVal pnlHeight As Integer)
        ' Turns the panel height into a y position just below Panel2, with a 5-pixel gap. For
        ' example, a height of 240 with Panel2.Top at 60 gives 305. pnlHeight is ByVal, so the
        ' caller's value is unchanged.
        pnlHeight = pnlHeight + Panel2.Top + 5

        ' Only the y coordinate changes. Each of the six controls keeps its own x, so the totals
        ' stay lined up under their columns.
        AddNewRowLabel.Location = New Drawing.Point(AddNewRowLabel.Location.X, pnlHeight)
        totalLabel.Location = New Drawing.Point(totalLabel.Location.X, pnlHeight)
        txtSalaryTotal.Location = New Drawing.Point(txtSalaryTotal.Location.X, pnlHeight)
        txtRentPaidTotal.Location = New Drawing.Point(txtRentPaidTotal.Location.X, pnlHeight)
        txtAmoRecTotal.Location = New Drawing.Point(txtAmoRecTotal.Location.X, pnlHeight)
        txtTaxablePerquisiteTotal.Location = New Drawing.Point(txtTaxablePerquisiteTotal.Location.X, pnlHeight)
    End Sub

End Class
