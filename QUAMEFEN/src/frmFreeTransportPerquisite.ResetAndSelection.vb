' Handles the row-selection checkboxes and the reset action of the free transport perquisite form,
' deleting chosen perquisite rows from the database with hand-built SQL and then reloading the
' form. The select-all box CheckBoxMain and the 24 per-row boxes keep each other in step: clicking
' the master ticks or clears the rows, and each row change works out again whether the master
' should be ticked and whether resetButton is enabled. resetButton_Click reads that same checkbox
' state to choose between wiping every entry for the summary and deleting only the ticked rows.
' Both delete paths end by calling frmFreeTransport_Load and ClearAllErrors, so the screen matches
' the database again. Every value placed inside a quoted SQL literal here goes through SqlText
' first, and TotalFieldLocation moves the totals line under a panel of a given height.
Imports DataAccessLayer

Partial Public Class frmFreeTransportPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a single-quoted SQL literal; for
    ''' example O'Neil becomes O''Neil. The value goes through CStr first, so an ID or a checkbox
    ''' Tag can be passed as it is.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(CStr(value), "'", "''")
    End Function

    ''' <summary>
    ''' Deletes perquisite data after confirmation. With the master box ticked it removes everything
    ''' tied to the current summary. Otherwise it hands the in-memory table to SaveDT and then
    ''' deletes only the rows whose boxes are ticked. Each row's ID is read from its checkbox Tag
    ''' and its name from the matching NOP text box, so CheckBoxN, its Tag and NOPN must stay
    ''' paired.
    ''' </summary>
    Private Sub resetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles resetButton.Click
        If CheckBoxMain.Checked = True Then
            ' Declining the first prompt returns at once. Declining the second falls through
            ' without deleting or reloading, so the ticks and the form contents stay as they were.
            If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                    ' Detail rows go first, then the transport rows, and the summary reset comes
                    ' last. The two deletes are keyed by ParentRefID, while the summary update is
                    ' keyed by SalaryObject.Salaryid through the ParentRefId column.
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "'", True)

                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "'", True)

                    ' The summary row itself is kept. Its taxable total and both flags are set
                    ' back to 0, so the next load reads zeros rather than the old computed values.
                    Call ClsDLDataManager.executequery("UPDATE PerquisiteFreeTransportSummary SET TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0 WHERE ParentRefId='" & SqlText(SalaryObject.Salaryid) & "'", True)
                    ' Setting Checked from code does not raise the Click event this form handles
                    ' for CheckBoxMain, so the row boxes are not cleared by this line. They are
                    ' left to the reload that follows.
                    CheckBoxMain.Checked = False
                    Call frmFreeTransport_Load(sender, e)
                    ClearAllErrors()
                End If
            Else
                Return
            End If
        Else
            ' This branch acts on the rows whose checkboxes are ticked. Each ticked row loses its
            ' detail entries and its own PerquisiteFreeTransport record.
            If ShowMessage("Do you want to delete all blank entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                ' The in-memory PerquisiteFreeTransport table is handed to SaveDT before any row
                ' is deleted. The WHERE 1=2 select can match no row, so the data for that call
                ' comes from the in-memory table and not from the query.
                Call ClsDLDataManager.SaveDT(FreeTransportPerquisiteDetails.DSFreeTransportPerquisite.Tables("PerquisiteFreeTransport"), "SELECT * FROM PerquisiteFreeTransport WHERE 1=2", "")
                If CheckBox1.Checked = True Then
                    ' Detail rows are matched by summary and by the row's displayed name, not by
                    ' its ID. If two rows show the same name, ticking one removes the details of
                    ' both: with two rows named Bus and only row 1 ticked, every Bus detail for
                    ' the summary still goes.
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP1.Text) & "'", True)
                    ' Tag holds the row's ID. The same three steps repeat for each of the 24 rows
                    ' below.
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox1.Tag) & "'", True)
                    ' Clearing the tick raises CheckStateChanged, whose handler also unchecks
                    ' CheckBoxMain and works out again whether resetButton stays enabled.
                    CheckBox1.Checked = False
                End If
                If CheckBox2.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP2.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox2.Tag) & "'", True)
                    CheckBox2.Checked = False
                End If
                If CheckBox3.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP3.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox3.Tag) & "'", True)
                    CheckBox3.Checked = False
                End If
                If CheckBox4.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP4.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox4.Tag) & "'", True)
                    CheckBox4.Checked = False
                End If
                If CheckBox5.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP5.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox5.Tag) & "'", True)
                    CheckBox5.Checked = False
                End If
                If CheckBox6.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP6.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox6.Tag) & "'", True)
                    CheckBox6.Checked = False
                End If
                If CheckBox7.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP7.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox7.Tag) & "'", True)
                    CheckBox7.Checked = False
                End If
                If CheckBox8.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP8.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox8.Tag) & "'", True)
                    CheckBox8.Checked = False
                End If
                If CheckBox9.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP9.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox9.Tag) & "'", True)
                    CheckBox9.Checked = False
                End If
                If CheckBox10.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP10.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox10.Tag) & "'", True)
                    CheckBox10.Checked = False
                End If
                If CheckBox11.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP11.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox11.Tag) & "'", True)
                    CheckBox11.Checked = False
                End If
                If CheckBox12.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP12.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox12.Tag) & "'", True)
                    CheckBox12.Checked = False
                End If
                If CheckBox13.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP13.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox13.Tag) & "'", True)
                    CheckBox13.Checked = False
                End If
                If CheckBox14.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP14.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox14.Tag) & "'", True)
                    CheckBox14.Checked = False
                End If
                If CheckBox15.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP15.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox15.Tag) & "'", True)
                    CheckBox15.Checked = False
                End If
                If CheckBox16.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP16.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox16.Tag) & "'", True)
                    CheckBox16.Checked = False
                End If
                If CheckBox17.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP17.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox17.Tag) & "'", True)
                    CheckBox17.Checked = False
                End If
                If CheckBox18.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP18.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox18.Tag) & "'", True)
                    CheckBox18.Checked = False
                End If
                If CheckBox19.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP19.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox19.Tag) & "'", True)
                    CheckBox19.Checked = False
                End If
                If CheckBox20.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP20.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox20.Tag) & "'", True)
                    CheckBox20.Checked = False
                End If
                If CheckBox21.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP21.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox21.Tag) & "'", True)
                    CheckBox21.Checked = False
                End If
                If CheckBox22.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP22.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox22.Tag) & "'", True)
                    CheckBox22.Checked = False
                End If
                If CheckBox23.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP23.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox23.Tag) & "'", True)
                    CheckBox23.Checked = False
                End If
                ' Row 24 is the last slot. Another row would need its own checkbox, NOP box and
                ' block here, plus entries in the Handles list and in the clearing list of
                ' CheckBoxMain's handler.
                If CheckBox24.Checked = True Then
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransportInfo WHERE PerquisiteFreeTransportSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(NOP24.Text) & "'", True)
                    Call ClsDLDataManager.executequery("DELETE FROM PerquisiteFreeTransport WHERE ID='" & SqlText(CheckBox24.Tag) & "'", True)
                    CheckBox24.Checked = False
                End If
            Else
                ' Declining leaves everything untouched, including the ticks, and skips the
                ' reload.
                Return
            End If
            ' The reload runs once, after all ticked rows are handled, so the form shows the
            ' database state after every delete.
            Call frmFreeTransport_Load(sender, e)
            ClearAllErrors()
        End If
    End Sub

    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelButton.Click
        ' Only closes the form; this handler writes nothing to the database itself.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Wired to Click rather than CheckStateChanged, so it runs only on a user click. The code that
    ''' sets CheckBoxMain.Checked (the reset and the per-row handler) does not re-enter it, so a
    ''' single row change cannot tick or clear every row.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxMain.Click
        If CheckBoxMain.Checked = True Then
            ' Only visible boxes whose names do not contain ChkIsRailAir are ticked, so hidden
            ' rows and the ChkIsRailAir boxes keep their state. Each tick fires the per-row
            ' handler, which leaves the master ticked.
            For Each ctl As Control In Panel2.Controls
                If TypeOf ctl Is CheckBox Then
                    If CType(ctl, CheckBox).Visible = True And ctl.Name.Contains("ChkIsRailAir") = False Then
                        CType(ctl, CheckBox).Checked = True
                    End If
                End If
            Next
            resetButton.Enabled = True
        Else
            ' Clearing uses the fixed list of 24 row boxes, so hidden rows are cleared too, while
            ' the ChkIsRailAir boxes are left alone.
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
            ' This runs after the per-row handlers fired by the lines above. The button therefore
            ' ends disabled even if a ChkIsRailAir box is still ticked, which those handlers would
            ' count as a reason to enable it.
            resetButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps CheckBoxMain and resetButton in step with the 24 row boxes each time one of them
    ''' changes, whether the change comes from a user click, from CheckBoxMain's handler or from the
    ''' reset code.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    CheckBox2.CheckStateChanged, CheckBox4.CheckStateChanged, CheckBox3.CheckStateChanged _
    , CheckBox5.CheckStateChanged, CheckBox6.CheckStateChanged, CheckBox1.CheckStateChanged _
    , CheckBox7.CheckStateChanged, CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged _
    , CheckBox10.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox12.CheckStateChanged _
    , CheckBox13.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox15.CheckStateChanged _
    , CheckBox16.CheckStateChanged, CheckBox17.CheckStateChanged, CheckBox18.CheckStateChanged _
    , CheckBox19.CheckStateChanged, CheckBox20.CheckStateChanged, CheckBox21.CheckStateChanged _
    , CheckBox22.CheckStateChanged, CheckBox23.CheckStateChanged, CheckBox24.CheckStateChanged

        ' Any row left unticked means not everything is selected, so the master is cleared at
        ' once.
        If CType(sender, CheckBox).Checked = False Then
            CheckBoxMain.Checked = False
        End If
        ' The reset button is enabled if any CheckBox in Panel2 is ticked, counting hidden and
        ' ChkIsRailAir boxes too, unlike the all-ticked test below. The loop stops at the first
        ' ticked box.
        Dim IsCheck As Boolean = False
        For Each ctl As Control In Panel2.Controls
            If TypeOf ctl Is CheckBox Then
                If CType(ctl, CheckBox).Checked = True Then
                    IsCheck = True
                    Exit For
                End If
            End If
        Next
        If IsCheck = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If

        ' Starts true and turns false on any visible box, other than a ChkIsRailAir box, that is
        ' left unticked. For example, with three visible rows, ticking the third after the first
        ' two re-ticks the master, and unticking any one clears it through the test at the top. If
        ' no such box is visible, the flag stays true.
        Dim ischkMain As Boolean = True
        For Each ctl As Control In Panel2.Controls
            If TypeOf ctl Is CheckBox Then
                If CType(ctl, CheckBox).Visible = True And ctl.Name.Contains("ChkIsRailAir") = False Then
                    If CType(ctl, CheckBox).Checked = False Then
                        ischkMain = False
                    End If
                End If
            End If
        Next
        ' This only ever sets the master to true; clearing it is left to the unticked-sender test
        ' at the top.
        If ischkMain = True Then
            CheckBoxMain.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Moves the add-row label and the three total fields to 47 pixels below the given height,
    ''' keeping each control's X. For example, a height of 300 puts all five at Y 347. The parameter
    ''' is ByVal, so the caller's value is not changed.
    ''' </summary>
    Public Sub TotalFieldLocation(ByVal pnlHeight As Integer)
        pnlHeight = pnlHeight + 47
        ' All five controls get the same Y, so the label and totals stay on one line.
        AddNewRowLabel.Location = New Point(AddNewRowLabel.Location.X, pnlHeight)
        totalLabel.Location = New Point(totalLabel.Location.X, pnlHeight)
        txtSalaryTotal.Location = New Point(txtSalaryTotal.Location.X, pnlHeight)
        txtAmoRecTotal.Location = New Point(txtAmoRecTotal.Location.X, pnlHeight)
        txtTaxablePerquisiteTotal.Location = New Point(txtTaxablePerquisiteTotal.Location.X, pnlHeight)
    End Sub
End Class
