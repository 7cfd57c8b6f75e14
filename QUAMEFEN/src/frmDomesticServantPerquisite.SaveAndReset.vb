' Handles saving, resetting and row selection on the domestic servant perquisite form. SaveData
' checks that a salary record exists and validates every visible NOP row through its own error
' provider. If that passes, it writes the detail table and updates the summary row keyed on
' SalaryObject.Salaryid. The reset button either deletes all rows or only the ticked ones, then
' re-runs the form's Load handler to reread the data. The master checkbox and the row checkbox
' handlers keep each other and resetButton.Enabled in step, and TotalFieldLocation moves the
' totals row under a given height.
Imports DataAccessLayer.ClsDLDataManager

Partial Public Class frmDomesticServantPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Returns True only after validation passes and no exception is raised. Every early Exit
    ''' Function leaves the result at the False set on the next line. The save-and-exit button uses
    ''' this result to decide whether to close the form.
    ''' </summary>
    Public Function SaveData() As Boolean
        SaveData = False
        ' When CheckSalaryPresent reports no salary for SalaryObject.Salaryid, nothing is
        ' validated or written.
        If CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If
        Try
            ' Only visible controls in Panel2 are checked, so hidden rows never block a save. The
            ' number after "NOP" in a name picks that row's error provider.
            For Each bc As Control In Panel2.Controls
                If bc.Visible = True Then
                    If bc.Name.Contains("NOP") Then
                        bc.Tag = "Mandatory"
                        ' For example, "NOP12" becomes 12 and uses ErrProv(11). The next line
                        ' casts the control to RadTextBox, so a visible control whose name
                        ' contains "NOP" but is another type throws, and the Catch below shows the
                        ' message.
                        Dim i As Integer = CInt(bc.Name.Replace("NOP", ""))
                        SetControlerror(CType(bc, Telerik.WinControls.UI.RadTextBox), ErrProv(i - 1), False)
                        ' The row's error provider is passed to SetBlinkRate with a rate of 0,
                        ' directly after SetControlerror has run on that row.
                        WinFormsStandIn.SetBlinkRate(ErrProv(i - 1), 0)
                    End If
                End If
            Next

            ' ErrorFlag is checked over the row providers first and then over CompErrProv. A True
            ' from either one stops the save with SaveData still False.
            If ErrorFlag(ErrProv) Then Exit Function
            If ErrorFlag(CompErrProv) Then Exit Function

            ' Without a loaded details object there is no table to write, so the save is
            ' abandoned.
            If DomesticServantPerquisiteDetails Is Nothing Then Exit Function
            ' Writes happen only when IsFormLoaded is True. Otherwise the code still falls through
            ' to report success and return True.
            If IsFormLoaded = True Then
                ' The select uses WHERE 1=2, which matches no rows, so it gives SaveDT the table's
                ' column layout rather than data.
                SaveDT(DomesticServantPerquisiteDetails.DSDomesticSevantPerquisite.Tables("PerquisiteDomesticServant"), "SELECT * FROM PerquisiteDomesticServant WHERE 1=2")
                ' Runs after the detail rows are written. The total text goes through
                ' CheckNumericValue before being placed in the SQL, and the summary is flagged
                ' computed and not yearly.
                executequery("UPDATE PerquisiteDomesticServantSummary SET  TaxablePerquisites=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", IsPerquisiteComputed=1, IsYearly=0 WHERE ParentRefId='" & SalaryObject.Salaryid & "'")
            End If
            SaveData = True
            ' This success message is shown only after SaveData has already been set to True.
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK)
        Catch ex As Exception
            ' Any failure from the casts, SaveDT or executequery ends up here, and the function
            ' returns False.
            ShowMessage(ex.Message, MessageBoxButtons.OK)
        End Try


    End Function

    ''' <summary>
    ''' Keeps the form open when saving fails, so the user's entries and error marks stay visible.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles save_grid_changes_and_exit.Click
        If SaveData() = True Then Me.Close()
    End Sub

    ''' <summary>
    ''' CheckBoxMain chooses the mode. When ticked, every row is deleted; otherwise only rows whose
    ''' checkbox is ticked are deleted.
    ''' </summary>
    Private Sub resetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles resetButton.Click
        If CheckBoxMain.Checked Then
            ' The delete-all path needs two Yes answers. A No at the second prompt leaves
            ' everything unchanged and skips the reload.
            If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    ' Info rows are deleted before the detail rows, both matched on the summary id
                    ' in ParentRefID. The summary update that follows is matched on
                    ' SalaryObject.Salaryid, resetting the total to 0 and marking it not computed.
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "'")
                    executequery("UPDATE PerquisiteDomesticServantSummary SET  TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0 WHERE ParentRefId='" & SalaryObject.Salaryid & "'")
                    ' Setting Checked in code does not raise the master's Click handler. So this
                    ' clears the master box without running the loop that unticks every row.
                    CheckBoxMain.Checked = False
                    ' Calls the Load handler directly to reread the now-empty data. ClearAllErrors
                    ' then removes error marks left from the deleted rows.
                    Call frmDomesticServantPerquisite_Load(sender, e)
                    ClearAllErrors()
                End If
            Else
                Exit Sub
            End If
        Else
            ' This path deletes the rows whose checkboxes are ticked, one block per row from 1 to
            ' 24. Answering No exits with nothing changed.
            If ShowMessage("Do you want to delete all blank entries?", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                ' Pending edits are written before any delete, so rows that are not ticked keep
                ' their changes when the Load handler rereads the data below.
                SaveDT(DomesticServantPerquisiteDetails.DSDomesticSevantPerquisite.Tables("PerquisiteDomesticServant"), "SELECT * FROM PerquisiteDomesticServant WHERE 1=2")
                If CheckBox1.Checked Then
                    ' For row N, Info rows are matched on the summary id and the name typed in
                    ' NOPN, with quotes doubled for the SQL literal, so O'Brien becomes O''Brien.
                    ' The detail row is matched on the id stored in CheckBoxN.Tag.
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP1.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox1.Tag & "'")
                    ' Unticking raises CheckStateChanged, whose handler recomputes
                    ' resetButton.Enabled and whether the master box is ticked. Every ticked block
                    ' below does the same.
                    CheckBox1.Checked = False
                End If
                If CheckBox2.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP2.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox2.Tag & "'")
                    CheckBox2.Checked = False
                End If
                If CheckBox3.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP3.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox3.Tag & "'")
                    CheckBox3.Checked = False
                End If
                If CheckBox4.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP4.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox4.Tag & "'")
                    CheckBox4.Checked = False
                End If
                If CheckBox5.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP5.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox5.Tag & "'")
                    CheckBox5.Checked = False
                End If
                If CheckBox6.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP6.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox6.Tag & "'")
                    CheckBox6.Checked = False
                End If
                If CheckBox7.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP7.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox7.Tag & "'")
                    CheckBox7.Checked = False
                End If
                If CheckBox8.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP8.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox8.Tag & "'")
                    CheckBox8.Checked = False
                End If
                If CheckBox9.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP9.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox9.Tag & "'")
                    CheckBox9.Checked = False
                End If
                If CheckBox10.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP10.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox10.Tag & "'")
                    CheckBox10.Checked = False
                End If
                If CheckBox11.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP11.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox11.Tag & "'")
                    CheckBox11.Checked = False
                End If
                If CheckBox12.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP12.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox12.Tag & "'")
                    CheckBox12.Checked = False
                End If
                If CheckBox13.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP13.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox13.Tag & "'")
                    CheckBox13.Checked = False
                End If
                If CheckBox14.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP14.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox14.Tag & "'")
                    CheckBox14.Checked = False
                End If
                If CheckBox15.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP15.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox15.Tag & "'")
                    CheckBox15.Checked = False
                End If
                If CheckBox16.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP16.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox16.Tag & "'")
                    CheckBox16.Checked = False
                End If
                If CheckBox17.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP17.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox17.Tag & "'")
                    CheckBox17.Checked = False
                End If
                If CheckBox18.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP18.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox18.Tag & "'")
                    CheckBox18.Checked = False
                End If
                If CheckBox19.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP19.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox19.Tag & "'")
                    CheckBox19.Checked = False
                End If
                If CheckBox20.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP20.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox20.Tag & "'")
                    CheckBox20.Checked = False
                End If
                If CheckBox21.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP21.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox21.Tag & "'")
                    CheckBox21.Checked = False
                End If
                If CheckBox22.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP22.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox22.Tag & "'")
                    CheckBox22.Checked = False
                End If
                If CheckBox23.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP23.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox23.Tag & "'")
                    CheckBox23.Checked = False
                End If
                If CheckBox24.Checked Then
                    executequery("DELETE FROM PerquisiteDomesticServantInfo WHERE PerquisiteDomesticServantSummaryId='" & ParentRefID & "' AND PerquisiteName='" & Replace(NOP24.Text, "'", "''") & "'")
                    executequery("DELETE FROM PerquisiteDomesticServant WHERE ID='" & CheckBox24.Tag & "'")
                    CheckBox24.Checked = False
                End If
            Else
                Exit Sub
            End If
            ' Reached only after the Yes answer. The reload and ClearAllErrors bring the screen
            ' back in line with the rows left in the database.
            Call frmDomesticServantPerquisite_Load(sender, e)
            ClearAllErrors()
        End If
    End Sub

    ''' <summary>
    ''' Closes without saving. Unsaved edits are not written by this handler.
    ''' </summary>
    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Despite its name, this is wired to Click, so it runs on user clicks but not when code sets
    ''' CheckBoxMain.Checked. Ticking only affects visible row boxes, while unticking clears all 24.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxMain.Click
        If CheckBoxMain.Checked Then
            For Each bc As Control In Panel2.Controls
                If TypeOf (bc) Is CheckBox Then
                    If CType(bc, CheckBox).Visible Then
                        ' Each tick raises the row's CheckStateChanged handler, which re-evaluates
                        ' the reset button and the master box.
                        CType(bc, CheckBox).Checked = True
                    End If
                End If
            Next
            resetButton.Enabled = True
        Else
            ' All 24 boxes are cleared by name, hidden or not, so no hidden selection survives
            ' into the next reset.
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
    ''' Shared by all 24 row checkboxes. It makes three passes over Panel2: unticking the master,
    ''' enabling the reset button, and re-ticking the master.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckStateChanged, CheckBox10.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox12.CheckStateChanged, CheckBox13.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox15.CheckStateChanged, CheckBox16.CheckStateChanged, CheckBox17.CheckStateChanged, CheckBox18.CheckStateChanged, CheckBox19.CheckStateChanged, CheckBox2.CheckStateChanged, CheckBox20.CheckStateChanged, CheckBox21.CheckStateChanged, CheckBox22.CheckStateChanged, CheckBox23.CheckStateChanged, CheckBox24.CheckStateChanged, CheckBox3.CheckStateChanged, CheckBox4.CheckStateChanged, CheckBox5.CheckStateChanged, CheckBox6.CheckStateChanged, CheckBox7.CheckStateChanged, CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged
        If CType(sender, CheckBox).Checked = False Then
            ' Because the master's handler listens to Click only, this does not cascade into
            ' unticking the other rows.
            CheckBoxMain.Checked = False
        End If


        ' Despite its name, this becomes True as soon as any checkbox in Panel2 is ticked, hidden
        ' or visible. The loop stops at the first one found, and that enables resetButton.
        Dim bAllchecked As Boolean = False
        For Each bc As Control In Panel2.Controls
            If TypeOf (bc) Is CheckBox Then
                If CType(bc, CheckBox).Checked Then
                    bAllchecked = True
                    Exit For
                End If
            End If
        Next
        If bAllchecked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If



        ' Starts True and is cleared by any visible checkbox that is unticked. For example, with
        ' three visible rows all ticked, the master gets ticked. With no visible checkbox at all,
        ' it also stays True and ticks the master.
        Dim bAllMainChecked As Boolean = True
        For Each bc As Control In Panel2.Controls
            If TypeOf (bc) Is CheckBox Then
                If CType(bc, CheckBox).Visible Then
                    If CType(bc, CheckBox).Checked = False Then
                        bAllMainChecked = False
                    End If
                End If
            End If
        Next
        ' This only ever ticks the master. Unticking it is left to the first pass above.
        If bAllMainChecked Then
            CheckBoxMain.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Places the totals row 47 pixels below the given height while keeping each control's X. For
    ''' example, 200 puts all five controls at Y 247, so the label and the three total boxes stay on
    ''' one line.
    ''' </summary>
    Public Sub TotalFieldLocation(ByVal pnlHeight As Integer)
        pnlHeight += 47
        AddNewRowLabel.Location = New Point(AddNewRowLabel.Location.X, pnlHeight)
        totalLabel.Location = New Point(totalLabel.Location.X, pnlHeight)
        txtSalaryTotal.Location = New Point(txtSalaryTotal.Location.X, pnlHeight)
        txtAmoRecTotal.Location = New Point(txtAmoRecTotal.Location.X, pnlHeight)
        txtTaxablePerquisiteTotal.Location = New Point(txtTaxablePerquisiteTotal.Location.X, pnlHeight)
    End Sub

End Class
