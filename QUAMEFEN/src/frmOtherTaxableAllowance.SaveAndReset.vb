' Saves the allowance rows and their monthly totals for the current salary record, deletes
' allowance rows, and keeps the row check boxes, the select-all box and the reset button in step
' with each other. SaveData is the only write path for edits: it validates the visible name boxes,
' stops on any recorded error, writes the row table, then writes the summary totals; both save
' buttons go through it. resetButton_Click deletes either everything for ParentRefID or only the
' ticked rows, and the check box handlers decide which of those two paths it takes and whether the
' button is enabled. TotalFieldLocation places the totals line below the rows.
Imports CrystalDecisions.CrystalReports.Engine
Imports DataAccessLayer
Imports LicenseModule
Imports QUAMEFEN.modCommon
Imports System.Windows.Forms
Imports System.Drawing.Rectangle

Imports Telerik.WinControls

Partial Public Class frmOtherTaxableAllowance
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Returns True only when every check passes and both writes finish without an exception; each
    ''' Exit Function leaves the Boolean return value at its default of False, with no message shown
    ''' for those early exits.
    ''' </summary>
    Function SaveData() As Boolean
        Dim bflag As Boolean = False
        ' Nothing is validated or written unless the salary record referenced by
        ' SalaryObject.Salaryid is found by the data layer.
        If Not ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) Then
            Exit Function
        End If
        Try
            Dim iCount As Integer = 0
            ' Walks the visible controls in Panel2 whose name contains "NOA" and matches each one
            ' to its error provider by the number in its name, e.g. "NOA7" becomes "7", iCount is
            ' 7 and ErrProv(6) is used, so ErrProv is indexed from zero while the boxes are
            ' numbered from one. A matching name with anything other than digits left after
            ' removing "NOA" makes CInt throw, which lands in the Catch below and returns False.
            For Each ctrl As Control In Panel2.Controls
                If ctrl.Visible Then
                    If ctrl.Name.Contains("NOA") Then
                        ' The Tag is set before SetControlerror is called for the box, so the box
                        ' is already marked mandatory when it is checked.
                        ctrl.Tag = "Mandatory"
                        iCount = CInt(ctrl.Name.Replace("NOA", ""))
                        SetControlerror(CType(ctrl, Telerik.WinControls.UI.RadTextBox), ErrProv(iCount - 1), False)
                        ' A BlinkRate of 0 keeps the error icon steady instead of flashing.
                        ErrProv(iCount - 1).BlinkRate = 0
                    End If
                End If
            Next

            ' Any error left on a name box stops the save here, before anything is written to the
            ' database.
            If ErrorFlag(ErrProv) = True Then Exit Function

            ' A second set of providers, CompErrProv, is checked the same way, so errors from
            ' either set block the save.
            If ErrorFlag(CompErrProv) = True Then Exit Function
            ' Without the details object there is no DataTable to write, so the method returns
            ' False.
            If OtherTaxableAllowanceDetails Is Nothing Then Exit Function
            If IsFormLoaded = True Then
                ' The database writes run only when IsFormLoaded is True. The select matches no
                ' rows, so it only gives SaveDT the column layout of AllowanceOtherTaxable; the
                ' inserts, updates and deletes come from the DataTable's own row changes. The
                ' summary row, keyed by the salary id, is then overwritten with the three monthly
                ' totals read back from the total boxes through CheckNumericValue, and is flagged
                ' as computed and monthly (IsYearly=0).
                ClsDLDataManager.SaveDT(OtherTaxableAllowanceDetails.DSOtherTaxableAllow.Tables("AllowanceOtherTaxable"), "SELECT * FROM AllowanceOtherTaxable WHERE 1=2", "")
                '################## update summary
                ClsDLDataManager.executequery("UPDATE AllowanceOtherTaxableSummary SET AllowanceReceived=" & CheckNumericValue(MonthlyDATotal.Text) & ", " &
                                                 "ExemptedAllowance=" & CheckNumericValue(MonthlyEATotal.Text) & ", TaxableAllowance=" & CheckNumericValue(MonthlyTATotal.Text) & "," &
                                                 " IsAllowanceComputed=1, IsYearly=0 WHERE ParentRefId='" & SalaryObject.Salaryid & "'", True)
            End If
            ' Set only after both writes have run, so an exception from either one leaves the
            ' result False.
            bflag = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ' The exception text is shown to the user and the method falls through to return
            ' False.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
        Return bflag
    End Function


    ''' <summary>
    ''' Saves and keeps the form open; the result is ignored, so a failed save leaves the form as it
    ''' was.
    ''' </summary>
    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        SaveData()
    End Sub
    ''' <summary>
    ''' The form closes only when SaveData reports success, so a validation error keeps it open for
    ''' correction.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(sender As System.Object, e As System.EventArgs) Handles save_grid_changes_and_exit.Click
        If SaveData() = True Then Me.Close()
    End Sub

    ''' <summary>
    ''' CheckBoxMain picks the mode. When it is ticked, every allowance row for ParentRefID is
    ''' deleted after two confirmations and the summary totals are zeroed. Otherwise only the ticked
    ''' rows are deleted and the form is reloaded.
    ''' </summary>
    Private Sub resetButton_Click(sender As System.Object, e As System.EventArgs) Handles resetButton.Click
        If CheckBoxMain.Checked = True Then   'delete all
            If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then

                    ' AllowanceOtherTaxableInfo rows are deleted first, then the
                    ' AllowanceOtherTaxable rows, both by summary id ParentRefID. The summary
                    ' update that follows is keyed by SalaryObject.Salaryid instead.
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "'", True)
                    '################## update summary
                    ClsDLDataManager.executequery("UPDATE AllowanceOtherTaxableSummary SET AllowanceReceived=0, ExemptedAllowance=0, TaxableAllowance=0," &
                                                  " IsAllowanceComputed=0, IsYearly=0 WHERE ParentRefId='" & SalaryObject.Salaryid & "'", True)

                    ' CheckBoxMain_CheckStateChanged is wired to Click, so clearing Checked from
                    ' code here does not run it and the row boxes are not cleared by this line.
                    ' AddNewLinerFunc and OtherTaxableFill then run to repopulate the form after
                    ' the delete.
                    CheckBoxMain.Checked = False
                    AddNewLinerFunc()
                    OtherTaxableFill()


                End If
            End If
        Else
            ' Pending edits in the DataTable are written first, with the same schema-only select
            ' as in SaveData, so the per-row deletes below run against rows already stored. Each
            ' ticked row then deletes its Info rows by summary id and the allowance name in its
            ' NOA box, with apostrophes doubled so the name stays one SQL literal (e.g. Driver's
            ' becomes 'Driver''s'). It also deletes its AllowanceOtherTaxable row by the ID held
            ' in the check box's Tag.
            If ShowMessage("Do you want to delete all blank entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                ClsDLDataManager.SaveDT(OtherTaxableAllowanceDetails.DSOtherTaxableAllow.Tables("AllowanceOtherTaxable"), "SELECT * FROM AllowanceOtherTaxable WHERE 1=2", "")
                If CheckBox1.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA1.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox1.Tag & "'", True)
                    ' Unticking raises CheckStateChanged, so CheckBox1_CheckStateChanged runs for
                    ' every row cleared here, clears CheckBoxMain and recomputes whether
                    ' resetButton stays enabled.
                    CheckBox1.Checked = False
                End If
                ' Rows 2 to 24 repeat the row 1 steps with their own NOA box and check box Tag, so
                ' a change to one block has to be made in all 24.
                If CheckBox2.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA2.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox2.Tag & "'", True)
                    CheckBox2.Checked = False
                End If
                If CheckBox3.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA3.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox3.Tag & "'", True)
                    CheckBox3.Checked = False
                End If
                If CheckBox4.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA4.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox4.Tag & "'", True)
                    CheckBox4.Checked = False
                End If
                If CheckBox5.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA5.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox5.Tag & "'", True)
                    CheckBox5.Checked = False
                End If
                If CheckBox6.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA6.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox6.Tag & "'", True)
                    CheckBox6.Checked = False
                End If
                If CheckBox7.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA7.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox7.Tag & "'", True)
                    CheckBox7.Checked = False
                End If
                If CheckBox8.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA8.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox8.Tag & "'", True)
                    CheckBox8.Checked = False
                End If
                If CheckBox9.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA9.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox9.Tag & "'", True)
                    CheckBox9.Checked = False
                End If
                If CheckBox10.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA10.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox10.Tag & "'", True)
                    CheckBox10.Checked = False
                End If
                If CheckBox11.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA11.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox11.Tag & "'", True)
                    CheckBox11.Checked = False
                End If
                If CheckBox12.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA12.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox12.Tag & "'", True)
                    CheckBox12.Checked = False
                End If
                If CheckBox13.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA13.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox13.Tag & "'", True)
                    CheckBox13.Checked = False
                End If
                If CheckBox14.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA14.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox14.Tag & "'", True)
                    CheckBox14.Checked = False
                End If
                If CheckBox15.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA15.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox15.Tag & "'", True)
                    CheckBox15.Checked = False
                End If
                If CheckBox16.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA16.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox16.Tag & "'", True)
                    CheckBox16.Checked = False
                End If
                If CheckBox17.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA17.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox17.Tag & "'", True)
                    CheckBox17.Checked = False
                End If
                If CheckBox18.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA18.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox18.Tag & "'", True)
                    CheckBox18.Checked = False
                End If
                If CheckBox19.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA19.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox19.Tag & "'", True)
                    CheckBox19.Checked = False
                End If
                If CheckBox20.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA20.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox20.Tag & "'", True)
                    CheckBox20.Checked = False
                End If
                If CheckBox21.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA21.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox21.Tag & "'", True)
                    CheckBox21.Checked = False
                End If
                If CheckBox22.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA22.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox22.Tag & "'", True)
                    CheckBox22.Checked = False
                End If
                If CheckBox23.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA23.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox23.Tag & "'", True)
                    CheckBox23.Checked = False
                End If
                If CheckBox24.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxableInfo WHERE AllowanceOtherTaxableSummaryId='" & ParentRefID & "' AND AllowanceName='" & NOA24.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceOtherTaxable WHERE ID='" & CheckBox24.Tag & "'", True)
                    ' By this point every ticked box has been cleared, so the last
                    ' CheckStateChanged call finds none ticked and disables resetButton.
                    CheckBox24.Checked = False
                End If


            Else
                ' Declining leaves the handler before anything is written or deleted, and before
                ' the form is reloaded.
                Exit Sub
            End If
            ' The Load handler is called directly with this click's sender and arguments to
            ' rebuild the rows from the database after the deletes. This happens only in the
            ' ticked-rows branch; the delete-all branch refreshes through OtherTaxableFill.
            frmOtherTaxableAllowance_Load(sender, e)

            ' Runs after the reload so that error marks left by earlier validation are removed
            ' from the rebuilt rows.
            ClearAllErrors()
        End If
    End Sub

    ''' <summary>
    ''' Closes without calling SaveData, so edits not yet saved are not written by this handler.
    ''' </summary>
    Private Sub cancelButton_Click(sender As System.Object, e As System.EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Wired to Click, so it runs only on a user click and not when other code sets
    ''' CheckBoxMain.Checked. Ticking selects only the visible check boxes in Panel2, and each one
    ''' raises CheckStateChanged on its row handler.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxMain.Click
        If CheckBoxMain.Checked = True Then
            For Each ctrl As Control In Panel2.Controls
                If TypeOf ctrl Is CheckBox Then
                    If DirectCast(ctrl, System.Windows.Forms.CheckBox).Visible Then
                        DirectCast(ctrl, System.Windows.Forms.CheckBox).Checked = True
                    End If
                End If

            Next
            resetButton.Enabled = True
        Else
            ' Unticking clears all 24 row boxes by name, hidden ones included. Each change runs
            ' the shared row handler, which leaves resetButton disabled once none is ticked.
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
    ''' Shared by all 24 row boxes. Unticking any one clears the select-all box, but because that
    ''' box reacts only to Click the other rows stay ticked. resetButton is enabled while any check
    ''' box in Panel2 is ticked, whether visible or not. CheckBoxMain is ticked again once every
    ''' visible box in Panel2 is ticked.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckStateChanged, CheckBox2.CheckStateChanged, CheckBox3.CheckStateChanged, CheckBox4.CheckStateChanged, _
        CheckBox5.CheckStateChanged, CheckBox6.CheckStateChanged, CheckBox7.CheckStateChanged, CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged, CheckBox10.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox12.CheckStateChanged, _
        CheckBox13.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox15.CheckStateChanged, CheckBox16.CheckStateChanged, CheckBox17.CheckStateChanged, CheckBox18.CheckStateChanged, CheckBox19.CheckStateChanged, CheckBox20.CheckStateChanged, _
        CheckBox21.CheckStateChanged, CheckBox22.CheckStateChanged, CheckBox23.CheckStateChanged, CheckBox24.CheckStateChanged
        Dim ctrl As Control

        ' DirectCast requires the sender to be a System.Windows.Forms.CheckBox, which holds for
        ' the 24 boxes listed in Handles.
        If Not DirectCast(sender, System.Windows.Forms.CheckBox).Checked Then
            CheckBoxMain.Checked = False
        End If

        ' Stops at the first ticked box found, since one is enough to enable resetButton.
        Dim bCheckFlag As Boolean = False
        For Each ctrl In Panel2.Controls
            If TypeOf ctrl Is CheckBox Then
                If DirectCast(ctrl, System.Windows.Forms.CheckBox).Checked Then
                    bCheckFlag = True
                    Exit For
                End If
            End If
        Next
        If bCheckFlag = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If

        ' Starts True and turns False on any visible unticked box. If Panel2 holds no visible
        ' check box, the flag stays True and CheckBoxMain is ticked.
        Dim bVisibleFlag As Boolean = True
        For Each ctrl In Panel2.Controls
            If TypeOf ctrl Is CheckBox Then
                If DirectCast(ctrl, System.Windows.Forms.CheckBox).Visible Then
                    If DirectCast(ctrl, System.Windows.Forms.CheckBox).Checked = False Then
                        bVisibleFlag = False
                    End If
                End If
            End If

        Next
        ' This only sets the select-all box; clearing it is done earlier in this handler when the
        ' sender was unticked.
        If bVisibleFlag Then CheckBoxMain.Checked = True
    End Sub

    Public Sub TotalFieldLocation(pnlHeight As Integer)
        pnlHeight += 27
        AddNewRowLabel.Location = New System.Drawing.Point(4, pnlHeight)
        totalLabel.Location = New System.Drawing.Point(203, pnlHeight)
        MonthlyDATotal.Location = New System.Drawing.Point(246, pnlHeight)
        MonthlyEATotal.Location = New System.Drawing.Point(379, pnlHeight)
        MonthlyTATotal.Location = New System.Drawing.Point(510, pnlHeight)
    End Sub

End Class
