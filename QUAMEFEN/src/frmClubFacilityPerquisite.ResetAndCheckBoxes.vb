' Deletes club facility perquisite entries from the database on the user's request and keeps a
' master checkbox and 24 row checkboxes in step with each other. resetButton_Click reads that
' checkbox state. With the master ticked it wipes every entry stored under ParentRefID and zeroes
' the summary; otherwise it deletes only the rows whose boxes are ticked, using each box's Tag as
' the row ID. Ticking or unticking a row box raises the shared CheckStateChanged handler, which
' enables resetButton when any box in Panel2 is ticked and ticks the master when every visible one
' is. TotalFieldLocation separately moves the totals row to sit below a height given by the
' caller.
Imports Telerik.WinControls.UI
Imports DataAccessLayer.ClsDLDataManager
Imports Telerik.WinControls.Enumerations
Partial Public Class frmClubFacilityPerquisite
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Chooses one of two delete paths from CheckBoxMain. Nothing is deleted until the user
    ''' confirms, and declining any prompt leaves both the data and the boxes as they were.
    ''' </summary>
    Private Sub resetButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles resetButton.Click

        If CheckBoxMain.Checked = True Then
            ' Two confirmations are asked for on this path because it removes every entry and
            ' detail for the summary, not only the ticked rows.
            If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.Yes Then
                If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.Yes Then
                    ' Details are removed before the entries themselves, the same order used per
                    ' row in the other branch. Both deletes key on ParentRefID as the summary id,
                    ' so every entry of this summary goes, whether its row is visible or not.
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & ParentRefID & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE PerquisiteClubFacilitySummaryId='" & ParentRefID & "'", True)

                    ' The summary row is located by the salary id rather than by ParentRefID, and
                    ' its taxable total and its computed and yearly flags are set back to 0.
                    executequery("UPDATE PerquisiteClubFacilitySummary SET TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0 WHERE ParentRefId='" & SalaryObject.Salaryid & "'", True)
                    CheckBoxMain.Checked = False
                    ' Reruns the form's load handler with the same sender and event args after the
                    ' deletes, then clears error markers through ClearAllErrors.
                    frmClubFacility_Load(sender, e)
                    Me.ClearAllErrors()
                End If
            Else
                ' Declining the first prompt ends the handler; declining the second simply falls
                ' through, so in both cases nothing is deleted.
                Exit Sub
            End If
        Else
            ' With the master unticked, only the entries whose boxes are ticked are deleted, and
            ' unticked rows are left in place.
            If ShowMessage("Do you want to delete all blank entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.Yes Then
                ' The WHERE 1=2 query matches no rows, so it only supplies the table's columns.
                ' SaveDT is given the in-memory PerquisiteClubFacility table before any delete
                ' below runs, and only on this path, not the delete-all path.
                SaveDT(ClubFacilityPerquisiteDetails.DSClubFacilityPerquisite.Tables("PerquisiteClubFacility"), "SELECT * FROM PerquisiteClubFacility WHERE 1=2", "")

                ' The same three steps repeat for rows 1 to 24: delete details by the row's Tag ID,
                ' delete the row by that ID, then untick the box.
                If CheckBox1.Checked = True Then
                    ' Details are matched by the row's ID, which the details form saves them under
                    ' (in the column named PerquisiteClubFacilitySummaryId).
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox1.Tag), "'", "''") & "'", True)
                    ' The entry row itself is then matched on its ID column with the same Tag
                    ' value.
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox1.Tag & "'", True)
                    ' Unticking raises CheckStateChanged, so the shared row handler runs once per
                    ' cleared box and updates CheckBoxMain and resetButton as each row is
                    ' processed.
                    CheckBox1.Checked = False
                End If
                If CheckBox2.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox2.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox2.Tag & "'", True)
                    CheckBox2.Checked = False

                End If
                If CheckBox3.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox3.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox3.Tag & "'", True)
                    CheckBox3.Checked = False
                End If
                If CheckBox4.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox4.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox4.Tag & "'", True)
                    CheckBox4.Checked = False
                End If
                If CheckBox5.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox5.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox5.Tag & "'", True)
                    CheckBox5.Checked = False
                End If
                If CheckBox6.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox6.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox6.Tag & "'", True)
                    CheckBox6.Checked = False
                End If
                If CheckBox7.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox7.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox7.Tag & "'", True)
                    CheckBox7.Checked = False
                End If
                If CheckBox8.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox8.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox8.Tag & "'", True)
                    CheckBox8.Checked = False
                End If
                If CheckBox9.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox9.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox9.Tag & "'", True)
                    CheckBox9.Checked = False
                End If
                If CheckBox10.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox10.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox10.Tag & "'", True)
                    CheckBox10.Checked = False
                End If
                If CheckBox11.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox11.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox11.Tag & "'", True)
                    CheckBox11.Checked = False
                End If
                If CheckBox12.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox12.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox12.Tag & "'", True)
                    CheckBox12.Checked = False
                End If
                If CheckBox13.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox13.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox13.Tag & "'", True)
                    CheckBox13.Checked = False
                End If
                If CheckBox14.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox14.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox14.Tag & "'", True)
                    CheckBox14.Checked = False
                End If
                If CheckBox15.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox15.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox15.Tag & "'", True)
                    CheckBox15.Checked = False
                End If
                If CheckBox16.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox16.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox16.Tag & "'", True)
                    CheckBox16.Checked = False
                End If
                If CheckBox17.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox17.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox17.Tag & "'", True)
                    CheckBox17.Checked = False
                End If
                If CheckBox18.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox18.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox18.Tag & "'", True)
                    CheckBox18.Checked = False
                End If
                If CheckBox19.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox19.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox19.Tag & "'", True)
                    CheckBox19.Checked = False
                End If
                If CheckBox20.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox20.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox20.Tag & "'", True)
                    CheckBox20.Checked = False
                End If
                If CheckBox21.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox21.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox21.Tag & "'", True)
                    CheckBox21.Checked = False
                End If
                If CheckBox22.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox22.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox22.Tag & "'", True)
                    CheckBox22.Checked = False
                End If
                If CheckBox23.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox23.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox23.Tag & "'", True)
                    CheckBox23.Checked = False
                End If
                If CheckBox24.Checked = True Then
                    executequery("DELETE FROM PerquisiteClubFacilityInfo WHERE PerquisiteClubFacilitySummaryId='" & Replace(CStr(CheckBox24.Tag), "'", "''") & "'", True)
                    executequery("DELETE FROM PerquisiteClubFacility WHERE ID='" & CheckBox24.Tag & "'", True)
                    CheckBox24.Checked = False
                End If

            Else
                Exit Sub
            End If
            ' Reached only after the user confirmed. It reloads once all ticked rows are handled,
            ' even when no box was ticked and nothing was deleted.
            frmClubFacility_Load(sender, e)
            Me.ClearAllErrors()
        End If

    End Sub

    ''' <summary>
    ''' Closes the form; this handler makes no database calls.
    ''' </summary>
    Private Sub cancelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Wired to Click, not to CheckStateChanged, so it reacts to the user clicking the master box.
    ''' Setting CheckBoxMain.Checked in code, as the row handler does, does not re-enter it.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBoxMain.Click

        If CheckBoxMain.Checked = True Then
            ' Only direct children of Panel2 are visited, and hidden boxes are skipped, so unused
            ' rows stay unticked. Each tick raises the row handler, which may tick CheckBoxMain
            ' again once all visible boxes are set.
            For Each chk As Control In Panel2.Controls
                If TypeOf chk Is CheckBox Then
                    If CType(chk, CheckBox).Visible = True Then
                        CType(chk, CheckBox).Checked = True
                    End If
                End If
            Next
            ' Set after the loop, although the row handler has already enabled it on the first box
            ' it ticked.
            resetButton.Enabled = True
        Else
            ' Unticking clears all 24 boxes by name, hidden or not, unlike the ticking branch,
            ' which touches only visible ones.
            Me.CheckBox1.Checked = False
            Me.CheckBox2.Checked = False
            Me.CheckBox3.Checked = False
            Me.CheckBox4.Checked = False
            Me.CheckBox5.Checked = False
            Me.CheckBox6.Checked = False
            Me.CheckBox7.Checked = False
            Me.CheckBox8.Checked = False
            Me.CheckBox9.Checked = False
            Me.CheckBox10.Checked = False
            Me.CheckBox11.Checked = False
            Me.CheckBox12.Checked = False
            Me.CheckBox13.Checked = False
            Me.CheckBox14.Checked = False
            Me.CheckBox15.Checked = False
            Me.CheckBox16.Checked = False
            Me.CheckBox17.Checked = False
            Me.CheckBox18.Checked = False
            Me.CheckBox19.Checked = False
            Me.CheckBox20.Checked = False
            Me.CheckBox21.Checked = False
            Me.CheckBox22.Checked = False
            Me.CheckBox23.Checked = False
            Me.CheckBox24.Checked = False
            ' Set explicitly once all 24 boxes are cleared, whatever the row handler decided while
            ' they were being unticked.
            resetButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Shared by all 24 row boxes; it recomputes the reset button and master box from the whole
    ''' panel on every change, so the order in which boxes change does not matter.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox10.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox12.CheckStateChanged, CheckBox7.CheckStateChanged, CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged, CheckBox4.CheckStateChanged, CheckBox3.CheckStateChanged, CheckBox5.CheckStateChanged, CheckBox2.CheckStateChanged, CheckBox6.CheckStateChanged, CheckBox1.CheckStateChanged, CheckBox24.CheckStateChanged, CheckBox23.CheckStateChanged, CheckBox22.CheckStateChanged, CheckBox13.CheckStateChanged, CheckBox16.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox17.CheckStateChanged, CheckBox21.CheckStateChanged, CheckBox20.CheckStateChanged, CheckBox19.CheckStateChanged, CheckBox15.CheckStateChanged, CheckBox18.CheckStateChanged
        ' Any box being unticked breaks the all-ticked state, so the master is cleared at once.
        If CType(sender, CheckBox).Checked = False Then
            CheckBoxMain.Checked = False
        End If
        Dim HasQty As Boolean = False

        ' First pass: any ticked checkbox in Panel2, visible or hidden, is enough to enable reset,
        ' and the loop stops at the first one found.
        For Each chk As Control In Panel2.Controls
            If (TypeOf chk Is CheckBox) Then
                If (CType(chk, CheckBox).Checked) Then
                    HasQty = True
                    Exit For
                End If
            End If
        Next
        If HasQty = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
        ' Second pass starts from True and drops to False on any visible unticked box. For
        ' example, with 5 visible boxes and 4 ticked it ends False and the master is left as it
        ' is; with all 5 ticked it ends True. With no visible boxes it stays True.
        HasQty = True
        For Each chk As Control In Panel2.Controls
            If (TypeOf chk Is CheckBox) Then
                If CType(chk, CheckBox).Visible = True Then
                    If (CType(chk, CheckBox).Checked = False) Then
                        HasQty = False
                    End If
                End If
            End If
        Next
        ' This handler only ever ticks the master at this point; unticking it is done at the top
        ' of the handler.
        If HasQty = True Then
            CheckBoxMain.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Places the add-row label, the total caption and the four total boxes on one Y position below
    ''' the height passed in, keeping each control's own X.
    ''' </summary>
    Public Sub TotalFieldLocation(pnlHeight As Integer)
        ' 42 is added to the given height, so 300 puts all six controls at Y 342. pnlHeight is
        ' passed ByVal, so the caller's variable keeps its value.
        pnlHeight = pnlHeight + 42
        AddNewRowLabel.Location = New Point(AddNewRowLabel.Location.X, pnlHeight)
        totalLabel.Location = New Point(totalLabel.Location.X, pnlHeight)
        txtAmountSpentTotal.Location = New Point(txtAmountSpentTotal.Location.X, pnlHeight)
        txtSalaryTotal.Location = New Point(txtSalaryTotal.Location.X, pnlHeight)
        txtAmoRecTotal.Location = New Point(txtAmoRecTotal.Location.X, pnlHeight)
        txtTaxablePerquisiteTotal.Location = New Point(txtTaxablePerquisiteTotal.Location.X, pnlHeight)
    End Sub

End Class
