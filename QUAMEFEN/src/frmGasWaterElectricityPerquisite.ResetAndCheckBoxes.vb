' Code-behind for the form's row-selection checkboxes, its reset and cancel buttons, and the
' placement of the totals row. Panel2 holds up to 24 row checkboxes; CheckBoxMain acts as a
' select-all box, and the two checkbox handlers keep it, the rows and resetButton's Enabled state
' in step. resetButton_Click reads that state to choose what to delete. With CheckBoxMain ticked
' it wipes every entry under ParentRefID and zeroes the summary; otherwise it deletes only the
' ticked rows. Both paths finish by rerunning frmGasWaterElectricityPerquisite_Load and
' ClearAllErrors so the form redraws from the database.
Imports DataAccessLayer
Imports DataAccessLayer.ClsDLDataManager

Partial Public Class frmGasWaterElectricityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil. Convert.ToString turns Nothing into an empty string, so a Tag or ID that
    ''' was never set does not throw here.
    ''' </summary>
    Private Shared Function SqlEscape(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Picks its path from CheckBoxMain alone, so the individual row boxes are ignored in the
    ''' delete-all branch. Because the row handler ticks CheckBoxMain once every visible row is
    ''' ticked, selecting all rows one by one also leads here to delete-all rather than row-by-row
    ''' deletes.
    ''' </summary>
    Private Sub resetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles resetButton.Click
        If CheckBoxMain.Checked = True Then

            ' Two confirmations are needed before anything is deleted. Declining the second one
            ' falls through to End Sub with nothing changed.
            If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    ' Info rows are removed before the detail rows that share the same summary id,
                    ' so child data goes first.
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "'")
                    ' Here the summary is matched on the salary id (ParentRefId), not on
                    ' ParentRefID as in the two deletes above. The totals are zeroed and the
                    ' computed and yearly flags are cleared.
                    executequery("UPDATE PerquisiteGasWaterElectricitySummary SET  TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0 WHERE ParentRefId='" & SqlEscape(Me.SalaryObject.Salaryid) & "'")
                    ' Setting Checked in code does not raise Click, so
                    ' CheckBoxMain_CheckStateChanged does not run and the row boxes are not
                    ' cleared by it.
                    CheckBoxMain.Checked = False
                    ' Reloading rebuilds the rows from the now-empty tables. The errors are
                    ' cleared afterwards so no message left over from the deleted rows remains
                    ' shown.
                    frmGasWaterElectricityPerquisite_Load(sender, e)
                    ClearAllErrors()
                End If
            Else
                Exit Sub
            End If

        Else

            ' Row-by-row path: only boxes that are ticked when the user confirms are processed.
            ' Declining exits at once without saving or deleting anything.
            If ShowMessage("Do you want to delete all blank entries?", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                ' The condition 1=2 never matches, so this SELECT returns only the table's column
                ' layout and no rows. The in-memory table is passed to SaveDT before any of the
                ' deletes below run.
                Call SaveDT(Me.GasWaterElectricityPerquisiteDetails.DSGasWaterElectricityPerquisite.Tables("PerquisiteGasWaterElectricity"), "SELECT * FROM PerquisiteGasWaterElectricity WHERE 1=2")

                ' Each of the 24 blocks follows the same pattern. Info rows are matched by summary
                ' id plus the row's perquisite name read from NOPn.Text, and the detail row by the
                ' ID kept in that checkbox's Tag. Text and Tag are read before the reload, which
                ' replaces them.
                If CheckBox1.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP1.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox1.Tag) & "'")
                    ' Unticking raises CheckStateChanged, so CheckBox1_CheckStateChanged runs for
                    ' each row and recalculates resetButton.Enabled as the loop goes on.
                    CheckBox1.Checked = False
                End If

                If CheckBox2.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP2.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox2.Tag) & "'")
                    CheckBox2.Checked = False
                End If

                If CheckBox3.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP3.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox3.Tag) & "'")
                    CheckBox3.Checked = False
                End If

                If CheckBox4.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP4.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox4.Tag) & "'")
                    CheckBox4.Checked = False
                End If

                If CheckBox5.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP5.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox5.Tag) & "'")
                    CheckBox5.Checked = False
                End If

                If CheckBox6.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP6.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox6.Tag) & "'")
                    CheckBox6.Checked = False
                End If

                If CheckBox7.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP7.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox7.Tag) & "'")
                    CheckBox7.Checked = False
                End If

                If CheckBox8.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP8.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox8.Tag) & "'")
                    CheckBox8.Checked = False
                End If

                If CheckBox9.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP9.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox9.Tag) & "'")
                    CheckBox9.Checked = False
                End If

                If CheckBox10.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP10.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox10.Tag) & "'")
                    CheckBox10.Checked = False
                End If

                If CheckBox11.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP11.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox11.Tag) & "'")
                    CheckBox11.Checked = False
                End If

                If CheckBox12.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP12.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox12.Tag) & "'")
                    CheckBox12.Checked = False
                End If

                If CheckBox13.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP13.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox13.Tag) & "'")
                    CheckBox13.Checked = False
                End If

                If CheckBox14.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP14.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox14.Tag) & "'")
                    CheckBox14.Checked = False
                End If

                If CheckBox15.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP15.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox15.Tag) & "'")
                    CheckBox15.Checked = False
                End If

                If CheckBox16.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP16.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox16.Tag) & "'")
                    CheckBox16.Checked = False
                End If

                If CheckBox17.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP17.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox17.Tag) & "'")
                    CheckBox17.Checked = False
                End If

                If CheckBox18.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP18.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox18.Tag) & "'")
                    CheckBox18.Checked = False
                End If

                If CheckBox19.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP19.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox19.Tag) & "'")
                    CheckBox19.Checked = False
                End If

                If CheckBox20.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP20.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox20.Tag) & "'")
                    CheckBox20.Checked = False
                End If

                If CheckBox21.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP21.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox21.Tag) & "'")
                    CheckBox21.Checked = False
                End If

                If CheckBox22.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP22.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox22.Tag) & "'")
                    CheckBox22.Checked = False
                End If

                If CheckBox23.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP23.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox23.Tag) & "'")
                    CheckBox23.Checked = False
                End If

                If CheckBox24.Checked = True Then
                    executequery("DELETE FROM PerquisiteGasWaterElectricityInfo WHERE PerquisiteGasWaterElectricitySummaryId='" & SqlEscape(ParentRefID) & "' AND PerquisiteName='" & SqlEscape(NOP24.Text) & "'")
                    executequery("DELETE FROM PerquisiteGasWaterElectricity WHERE ID='" & SqlEscape(CheckBox24.Tag) & "'")
                    CheckBox24.Checked = False
                End If

            Else
                Exit Sub

            End If

            ' Reached only on the row-by-row path; the delete-all path reloads inside its own
            ' branch.
            frmGasWaterElectricityPerquisite_Load(sender, e)
            ClearAllErrors()

        End If

    End Sub

    ''' <summary>
    ''' Closes the form without saving anything.
    ''' </summary>
    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelButton.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Despite its name, this handler is bound to Click, so it runs on user clicks only. Code that
    ''' sets CheckBoxMain.Checked, such as the row handler, does not trigger it, which stops the two
    ''' handlers from calling each other in a loop.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxMain.Click

        If Me.CheckBoxMain.Checked = True Then
            For Each cntrl As Windows.Forms.Control In Me.Panel2.Controls
                If TypeOf (cntrl) Is Windows.Forms.CheckBox Then
                    ' Hidden boxes are left alone, so only rows on display become selected. Each
                    ' box that changes fires the row handler.
                    If cntrl.Visible = True Then
                        CType(cntrl, Windows.Forms.CheckBox).Checked = True
                    End If

                End If

            Next

            Me.resetButton.Enabled = True


        Else
            ' Unticking, by contrast, clears all 24 boxes by name, whether they are visible or
            ' not.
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

            Me.resetButton.Enabled = False

        End If

    End Sub


    ''' <summary>
    ''' Shared by all 24 row boxes. It keeps CheckBoxMain in step with the rows and enables
    ''' resetButton when at least one box is ticked. For example, with rows 1 to 3 visible: ticking
    ''' 1 and 2 enables reset; ticking 3 also ticks CheckBoxMain; then unticking 2 clears
    ''' CheckBoxMain while reset stays enabled.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckStateChanged, CheckBox2.CheckStateChanged, CheckBox3.CheckStateChanged, CheckBox4.CheckStateChanged, CheckBox5.CheckStateChanged, CheckBox6.CheckStateChanged, CheckBox7.CheckStateChanged, CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged, CheckBox10.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox12.CheckStateChanged, CheckBox13.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox15.CheckStateChanged, CheckBox16.CheckStateChanged, CheckBox17.CheckStateChanged, CheckBox18.CheckStateChanged, CheckBox19.CheckStateChanged, CheckBox20.CheckStateChanged, CheckBox21.CheckStateChanged, CheckBox22.CheckStateChanged, CheckBox23.CheckStateChanged, CheckBox24.CheckStateChanged

        ' Any row being unticked means the selection is no longer complete, so the select-all box
        ' is cleared first.
        If CType(sender, System.Windows.Forms.CheckBox).Checked = False Then
            CheckBoxMain.Checked = False

        End If


        Dim flg As Boolean = False

        ' This scan counts every CheckBox in Panel2, hidden ones included, and stops at the first
        ' ticked one.
        For Each cntrl As Windows.Forms.Control In Me.Panel2.Controls
            If TypeOf (cntrl) Is Windows.Forms.CheckBox Then
                If CType(cntrl, Windows.Forms.CheckBox).Checked = True Then
                    flg = True
                    Exit For
                End If

            End If
        Next

        If flg = True Then
            Me.resetButton.Enabled = True
        Else
            Me.resetButton.Enabled = False

        End If

        ' Starts as True and is cleared by any visible unticked box. If Panel2 has no visible
        ' checkbox, it stays True and CheckBoxMain is ticked.
        Dim IsCheckedAll As Boolean = True
        For Each cntrl As Windows.Forms.Control In Me.Panel2.Controls
            If TypeOf (cntrl) Is Windows.Forms.CheckBox Then
                If CType(cntrl, Windows.Forms.CheckBox).Visible = True Then
                    If CType(cntrl, Windows.Forms.CheckBox).Checked = False Then
                        IsCheckedAll = False
                    End If
                End If
            End If
        Next

        ' Only ever ticks CheckBoxMain here; clearing it is handled by the check at the top of
        ' this handler.
        If IsCheckedAll = True Then
            Me.CheckBoxMain.Checked = True
        End If

    End Sub


    ''' <summary>
    ''' Moves the add-row label, the total label and the three total text boxes onto one line just
    ''' below the rows panel. Each keeps its X position and only its Y changes.
    ''' </summary>
    Public Sub TotalFieldLocation(ByVal pnlHeight As Integer)

        ' Leaves a 60-pixel gap, e.g. a panel height of 300 puts all five controls at Y = 360.
        ' Since the parameter is ByVal, the caller's value does not change.
        pnlHeight = pnlHeight + 60
        Me.AddNewRowLabel.Location = New Point(Me.AddNewRowLabel.Location.X, pnlHeight)
        Me.totalLabel.Location = New Point(Me.totalLabel.Location.X, pnlHeight)
        Me.txtSalaryTotal.Location = New Point(Me.txtSalaryTotal.Location.X, pnlHeight)
        Me.txtAmoRecTotal.Location = New Point(Me.txtAmoRecTotal.Location.X, pnlHeight)
        Me.txtTaxablePerquisiteTotal.Location = New Point(Me.txtTaxablePerquisiteTotal.Location.X, pnlHeight)

    End Sub


End Class
