' Partial form class that saves, resets and deletes the travel and touring perquisite rows held in
' Panel2, keeps the row checkboxes in step with the master checkbox, and places the totals line.
' Saving checks that a salary record exists and validates each visible NOPn row box against
' ErrProv(n-1). It then writes the DataTable in TravellingTouringPerquisiteDetails and updates the
' summary row keyed by SalaryObject.Salaryid. Reset deletes either all rows for ParentRefID or
' only the checked rows, then reruns frmTravelTourAccomodation_Load and ClearAllErrors. The
' checkbox handlers share resetButton's enabled state and CheckBoxMain's checked state, while
' IsFormLoaded decides whether saving touches the database at all.
Partial Public Class frmTravellingTouringPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Returns True only after the salary check, both error-provider checks and the details check
    ''' have passed without an exception; save_grid_changes_and_exit_Click closes the form only on
    ''' that result.
    ''' </summary>
    Public Function SaveData() As Boolean

        ' Starts False so every Exit Function and the Catch path report failure to the caller.
        SaveData = False

        ' The salary check sits outside the Try, so nothing is validated or written without a
        ' salary record, and an exception from this call is not caught here.
        If CheckSalaryPresent(SalaryObject.Salaryid) = False Then
            Exit Function
        End If

        Try

            'To check all mandatory fields
            Dim TotalFields As Integer = 0
            ' Only visible controls whose name contains NOP are treated as mandatory, so hidden
            ' rows never block a save.
            For Each ctrl As Control In Panel2.Controls
                If ctrl.Visible = True Then
                    If ctrl.Name.Contains("NOP") Then
                        ' The Tag is set on the control before the error check is run against it.
                        ctrl.Tag = "Mandatory"
                        ' The row number is the name with NOP removed, for example NOP3 gives 3
                        ' and uses ErrProv(2); a name that leaves non-numeric text makes CInt
                        ' throw, which lands in the Catch.
                        TotalFields = CInt(ctrl.Name.Replace("NOP", ""))
                        ' The cast assumes every NOP control is a RadTextBox; any other control
                        ' type throws InvalidCastException into the Catch and the save fails.
                        SetControlerror(CType(ctrl, Telerik.WinControls.UI.RadTextBox), ErrProv(TotalFields - 1), False)
                        ' Blink rate 0 on that row's provider, so a flagged row keeps a steady
                        ' error icon.
                        WinFormsStandIn.SetBlinkRate(ErrProv(TotalFields - 1), 0)
                    End If
                End If
            Next

            ' Checked after the loop, so save stops once ErrorFlag reports True for the row
            ' providers just refreshed.
            If ErrorFlag(ErrProv) = True Then
                Exit Function
            End If

            ' CompErrProv is not set in this method, so this check uses whatever state it already
            ' holds when save starts.
            If ErrorFlag(CompErrProv) = True Then
                Exit Function
            End If

            ' With no details object loaded there is nothing to write, so the method returns False
            ' without any message.
            If IsNothing(TravellingTouringPerquisiteDetails) Then
                Exit Function
            End If

            ' When IsFormLoaded is False both writes are skipped, but the method still returns
            ' True and shows the success message.
            If IsFormLoaded = True Then
                ' The WHERE 1=2 select returns no rows, only the table's column shape, which is
                ' the common way to give an adapter the layout for writing back a DataTable's
                ' pending changes.
                SaveDT(TravellingTouringPerquisiteDetails.DSTravelTourAccomodationPerquisite.Tables("PerquisiteTravelTourAccomodation"), _
                         "SELECT * FROM PerquisiteTravelTourAccomodation WHERE 1=2", "")
                ' The detail rows are written first, then the summary row gets the total from
                ' txtTaxablePerquisiteTotal (passed through CheckNumericValue),
                ' IsPerquisiteComputed=1 and IsYearly=0.
                Call executequery("UPDATE PerquisiteTravelTourAccomodationSummary SET TaxablePerquisites=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & _
                                  ", IsPerquisiteComputed=1, IsYearly=0 WHERE ParentRefId='" & SalaryObject.Salaryid & "'", True)
            End If

            SaveData = True

            ' The message comes only after SaveData is set True, so a failure above never shows
            ' success.
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)

        Catch ex As Exception
            ' An exception raised before SaveData is set True leaves the result False, and the
            ' user sees the exception text.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Function


    ''' <summary>
    ''' The form stays open on a failed save, so row errors stay visible to the user.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles save_grid_changes_and_exit.Click

        If SaveData() = True Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' CheckBoxMain picks the mode: when checked, every entry for this summary is removed; when
    ''' unchecked, only the rows whose own checkbox is ticked are removed.
    ''' </summary>
    Private Sub resetButton_Click(sender As Object, e As EventArgs) Handles resetButton.Click

        If CheckBoxMain.Checked = True Then
            ' Deleting everything needs two Yes answers; No on the first prompt exits at once.
            If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                ' No on this second prompt falls through with nothing deleted and no reload.
                If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    ' Info rows for the summary are removed first, then the detail rows, then the
                    ' summary is reset. The summary is keyed by ParentRefID here and by
                    ' SalaryObject.Salaryid in the update.
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "'", True)
                    ' The summary row is kept but zeroed, with both flags cleared, so it no longer
                    ' counts as computed.
                    Call executequery("UPDATE PerquisiteTravelTourAccomodationSummary SET  TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0 WHERE ParentRefId='" & SalaryObject.Salaryid & "'", True)
                    ' CheckBoxMain's handler is bound to Click, so setting Checked in code here
                    ' does not uncheck the row boxes; the reload that follows rebuilds them.
                    CheckBoxMain.Checked = False
                    ' Reruns the form's load routine so Panel2 reflects the rows left after the
                    ' deletes.
                    frmTravelTourAccomodation_Load(sender, e)
                    ClearAllErrors()
                End If
            Else
                Exit Sub
            End If
        Else
            ' Despite the prompt text, the rows removed are the ones whose checkbox is ticked.
            If ShowMessage("Do you want to delete all blank entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                ' Pending DataTable edits are written before anything is deleted, because the
                ' reload at the end rebuilds the form.
                SaveDT(TravellingTouringPerquisiteDetails.DSTravelTourAccomodationPerquisite.Tables("PerquisiteTravelTourAccomodation"), _
                                     "SELECT * FROM PerquisiteTravelTourAccomodation WHERE 1=2", "")
                ' Each row uses the same pattern: Info rows are matched on the summary id plus the
                ' name in NOPn, with quotes doubled (a name such as O'Hare becomes O''Hare), and
                ' the detail row is matched on the ID held in CheckBoxn.Tag.
                If CheckBox1.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP1.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox1.Tag & "'", True)
                    ' Unchecking in code raises CheckStateChanged, so the shared row handler
                    ' clears CheckBoxMain and rechecks whether resetButton stays enabled.
                    CheckBox1.Checked = False
                End If
                If CheckBox2.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP2.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox2.Tag & "'", True)
                    CheckBox2.Checked = False
                End If
                If CheckBox3.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP3.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox3.Tag & "'", True)
                    CheckBox3.Checked = False
                End If
                If CheckBox4.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP4.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox4.Tag & "'", True)
                    CheckBox4.Checked = False
                End If
                If CheckBox5.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP5.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox5.Tag & "'", True)
                    CheckBox5.Checked = False
                End If
                If CheckBox6.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP6.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox6.Tag & "'", True)
                    CheckBox6.Checked = False
                End If
                If CheckBox7.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP7.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox7.Tag & "'", True)
                    CheckBox7.Checked = False
                End If
                If CheckBox8.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP8.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox8.Tag & "'", True)
                    CheckBox8.Checked = False
                End If
                If CheckBox9.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP9.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox9.Tag & "'", True)
                    CheckBox9.Checked = False
                End If
                If CheckBox10.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP10.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox10.Tag & "'", True)
                    CheckBox10.Checked = False
                End If
                If CheckBox11.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP11.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox11.Tag & "'", True)
                    CheckBox11.Checked = False
                End If
                If CheckBox12.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP12.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox12.Tag & "'", True)
                    CheckBox12.Checked = False
                End If
                If CheckBox13.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP13.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox13.Tag & "'", True)
                    CheckBox13.Checked = False
                End If
                If CheckBox14.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP14.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox14.Tag & "'", True)
                    CheckBox14.Checked = False
                End If
                If CheckBox15.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP15.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox15.Tag & "'", True)
                    CheckBox15.Checked = False
                End If
                If CheckBox16.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP16.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox16.Tag & "'", True)
                    CheckBox16.Checked = False
                End If
                If CheckBox17.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP17.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox17.Tag & "'", True)
                    CheckBox17.Checked = False
                End If
                If CheckBox18.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP18.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox18.Tag & "'", True)
                    CheckBox18.Checked = False
                End If
                If CheckBox19.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP19.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox19.Tag & "'", True)
                    CheckBox19.Checked = False
                End If
                If CheckBox20.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP20.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox20.Tag & "'", True)
                    CheckBox20.Checked = False
                End If
                If CheckBox21.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP21.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox21.Tag & "'", True)
                    CheckBox21.Checked = False
                End If
                If CheckBox22.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP22.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox22.Tag & "'", True)
                    CheckBox22.Checked = False
                End If
                If CheckBox23.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP23.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox23.Tag & "'", True)
                    CheckBox23.Checked = False
                End If
                ' CheckBox24 with NOP24 is the last block; a 25th row needs its own block here, a
                ' line in the master uncheck list and an entry in the shared handler's Handles
                ' clause.
                If CheckBox24.Checked = True Then
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodationInfo WHERE PerquisiteTravelTourAccomodationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP24.Text.Replace("'", "''") & "'", True)
                    Call executequery("DELETE FROM PerquisiteTravelTourAccomodation WHERE ID='" & CheckBox24.Tag & "'", True)
                    CheckBox24.Checked = False
                End If
            Else
                ' Answering No leaves every checkbox as it was and skips the reload.
                Exit Sub
            End If
            ' Reached only in the selected-rows mode; the delete-all mode reloads inside its own
            ' branch.
            frmTravelTourAccomodation_Load(sender, e)
            ClearAllErrors()
        End If

    End Sub

    ''' <summary>
    ''' Closes without calling SaveData, so edits not yet saved are not written by this handler.
    ''' </summary>
    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Bound to Click, not CheckStateChanged, so it runs only when the user clicks; the code that
    ''' sets CheckBoxMain.Checked elsewhere does not cascade into checking or clearing every row.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxMain.Click


        If CheckBoxMain.Checked = True Then
            ' Only visible row boxes are ticked, and each change fires the shared row handler.
            For Each c As Control In Panel2.Controls
                If TypeOf c Is CheckBox Then
                    If CType(c, CheckBox).Visible = True Then
                        CType(c, CheckBox).Checked = True
                    End If
                End If
            Next
            ' Turns reset on directly, even when no visible row box was ticked above.
            resetButton.Enabled = True
        Else
            ' All 24 boxes are cleared whether or not they are visible; each change runs the row
            ' handler, which disables reset once none remain checked.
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
    ''' One handler for all 24 row checkboxes; it recomputes resetButton and CheckBoxMain from the
    ''' panel's current state instead of tracking a count.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox10.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox12.CheckStateChanged, CheckBox7.CheckStateChanged, CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged, CheckBox4.CheckStateChanged, CheckBox3.CheckStateChanged, CheckBox5.CheckStateChanged, CheckBox2.CheckStateChanged, CheckBox6.CheckStateChanged, CheckBox1.CheckStateChanged, CheckBox24.CheckStateChanged, CheckBox23.CheckStateChanged, CheckBox22.CheckStateChanged, CheckBox13.CheckStateChanged, CheckBox16.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox17.CheckStateChanged, CheckBox21.CheckStateChanged, CheckBox20.CheckStateChanged, CheckBox19.CheckStateChanged, CheckBox15.CheckStateChanged, CheckBox18.CheckStateChanged
        Dim genericCheckBox As CheckBox = CType(sender, CheckBox)

        ' Any unchecked row clears the master box; because the master reacts only to Click, this
        ' does not clear the other rows.
        If genericCheckBox.Checked = False Then
            CheckBoxMain.Checked = False
        End If

        'ADD CLEAR PANEL/SELECTED KEY
        Dim delcheckbox As Boolean = False
        Dim ctrl As Control
        ' This scan counts hidden checkboxes too, so a ticked hidden box still keeps reset
        ' enabled.
        For Each ctrl In Panel2.Controls
            If TypeOf ctrl Is CheckBox Then
                If CType(ctrl, CheckBox).Checked = True Then
                    delcheckbox = True
                    Exit For
                End If
            End If
        Next
        If delcheckbox = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If

        ' Only visible boxes count here; for example, with three visible rows all ticked, the
        ' master box becomes checked. With no visible checkbox the flag stays True and the master
        ' box is checked.
        Dim bCheckAll As Boolean = True

        For Each c As Control In Panel2.Controls
            If TypeOf c Is CheckBox Then
                If CType(c, CheckBox).Visible = True Then
                    If CType(c, CheckBox).Checked = False Then
                        bCheckAll = False
                    End If
                End If
            End If
        Next

        If bCheckAll = True Then
            CheckBoxMain.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Moves the add-row label, the total label and the three total boxes to a shared Y position 47
    ''' pixels below the given panel height, keeping each control's X; for example, 200 gives Y =
    ''' 247.
    ''' </summary>
    Public Sub TotalFieldLocation(ByVal pnlHeight As Integer)
        ' The parameter is ByVal, so adding the offset does not change the caller's value.
        pnlHeight = pnlHeight + 47
        AddNewRowLabel.Location = New Point(AddNewRowLabel.Location.X, pnlHeight)
        totalLabel.Location = New Point(totalLabel.Location.X, pnlHeight)
        txtSalaryTotal.Location = New Point(txtSalaryTotal.Location.X, pnlHeight)
        txtAmoRecTotal.Location = New Point(txtAmoRecTotal.Location.X, pnlHeight)
        txtTaxablePerquisiteTotal.Location = New Point(txtTaxablePerquisiteTotal.Location.X, pnlHeight)
    End Sub

End Class
