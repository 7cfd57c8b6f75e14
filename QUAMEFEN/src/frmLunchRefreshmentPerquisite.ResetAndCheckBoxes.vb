' Deletes lunch and refreshment perquisite rows chosen through a master checkbox and 24 row
' checkboxes, keeps those checkboxes and the reset button in step, and moves the total fields
' below a panel. Each row checkbox's Tag holds that row's ID and the matching NOP text box holds
' its perquisite name; ParentRefID keys the row and info tables, and SalaryObject.Salaryid keys
' the summary row. After any confirmed delete the form calls its own Load handler to refill from
' the database, then clears validation errors. The master handler runs on Click, while the row
' handler runs on every CheckStateChanged, so code can set the master box without setting off the
' master handler.
Imports DataAccessLayer
Partial Public Class frmLunchRefreshmentPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub resetButton_Click(sender As Object, e As EventArgs) Handles resetButton.Click

        ' With the master box checked, every entry under ParentRefID is removed, but only after
        ' two Yes answers in a row; otherwise only the rows whose checkboxes are checked are
        ' removed.
        If CheckBoxMain.Checked = True Then
            If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                    ' Info rows are deleted before the rows they belong to, and both are matched
                    ' by ParentRefID as the summary id, so nothing for this summary is left in
                    ' either table.
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "'", True)
                    ' The summary row is reset rather than deleted: its taxable amount and the
                    ' computed and yearly flags go to 0. It is found through ParentRefId equal to
                    ' the salary id, not through ParentRefID.
                    ClsDLDataManager.executequery("UPDATE PerquisiteLunchRefreshmentSummary SET  TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0 WHERE ParentRefId='" & SqlText(SalaryObject.Salaryid) & "'", True)
                    ' Setting Checked in code does not raise Click, so the master handler does not
                    ' run here and the row checkboxes are not cleared by it.
                    CheckBoxMain.Checked = False
                    ' Calling the Load handler directly refills the form from the tables just
                    ' changed, so the screen no longer shows deleted rows.
                    frmLunchRefreshmentPerquisite_Load(sender, e)
                    ClearAllErrors()
                End If
            Else
                ' A No on the first prompt leaves here; a No on the second prompt falls through to
                ' the end with nothing changed and no reload.
                Exit Sub
            End If
        Else
            ' This path deletes only the rows whose checkboxes are checked; a row whose box is
            ' clear is kept.
            If ShowMessage("Do you want to delete all blank entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                ' The form's in-memory table goes to SaveDT with a query that matches no rows, a
                ' common way to give a data adapter the column layout without loading data. This
                ' happens before any per-row delete runs.
                ClsDLDataManager.SaveDT(Me.LunchRefreshmentPerquisiteDetails.DSEducationPerquisite.Tables("PerquisiteLunchRefreshment"), "SELECT * FROM PerquisiteLunchRefreshment WHERE 1=2", "")
                ' In a single-line If, every statement joined by colons belongs to Then, so both
                ' deletes and the uncheck happen only for a checked box. Info rows are matched on
                ' summary id plus the name in NOP1, and the row itself on the ID in CheckBox1's
                ' Tag. Unchecking raises CheckStateChanged, which clears the master box and
                ' updates the reset button.
                If CheckBox1.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP1.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox1.Tag) & "'", True) : CheckBox1.Checked = False
                If CheckBox2.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP2.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox2.Tag) & "'", True) : CheckBox2.Checked = False
                If CheckBox3.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP3.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox3.Tag) & "'", True) : CheckBox3.Checked = False
                If CheckBox4.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP4.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox4.Tag) & "'", True) : CheckBox4.Checked = False
                If CheckBox5.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP5.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox5.Tag) & "'", True) : CheckBox5.Checked = False
                If CheckBox6.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP6.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox6.Tag) & "'", True) : CheckBox6.Checked = False
                If CheckBox7.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP7.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox7.Tag) & "'", True) : CheckBox7.Checked = False
                If CheckBox8.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP8.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox8.Tag) & "'", True) : CheckBox8.Checked = False
                If CheckBox9.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP9.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox9.Tag) & "'", True) : CheckBox9.Checked = False
                If CheckBox10.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP10.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox10.Tag) & "'", True) : CheckBox10.Checked = False
                If CheckBox11.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP11.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox11.Tag) & "'", True) : CheckBox11.Checked = False
                If CheckBox12.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP12.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox12.Tag) & "'", True) : CheckBox12.Checked = False
                If CheckBox13.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP13.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox13.Tag) & "'", True) : CheckBox13.Checked = False
                If CheckBox14.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP14.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox14.Tag) & "'", True) : CheckBox14.Checked = False
                If CheckBox15.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP15.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox15.Tag) & "'", True) : CheckBox15.Checked = False
                If CheckBox16.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP16.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox16.Tag) & "'", True) : CheckBox16.Checked = False
                If CheckBox17.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP17.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox17.Tag) & "'", True) : CheckBox17.Checked = False
                If CheckBox18.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP18.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox18.Tag) & "'", True) : CheckBox18.Checked = False
                If CheckBox19.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP19.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox19.Tag) & "'", True) : CheckBox19.Checked = False
                If CheckBox20.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP20.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox20.Tag) & "'", True) : CheckBox20.Checked = False
                If CheckBox21.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP21.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox21.Tag) & "'", True) : CheckBox21.Checked = False
                If CheckBox22.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP22.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox22.Tag) & "'", True) : CheckBox22.Checked = False
                If CheckBox23.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP23.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox23.Tag) & "'", True) : CheckBox23.Checked = False
                ' The same three steps repeat for all 24 rows; a new row would need its own line
                ' here and in the master handler's uncheck list.
                If CheckBox24.Checked = True Then ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshmentInfo WHERE PerquisiteLunchRefreshmentSummaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(Me.NOP24.Text) & "'", True) : ClsDLDataManager.executequery("DELETE FROM PerquisiteLunchRefreshment WHERE ID='" & SqlText(Me.CheckBox24.Tag) & "'", True) : CheckBox24.Checked = False
            Else
                ' A No leaves before the reload, so checkbox states and on-screen values stay as
                ' they were.
                Exit Sub
            End If
            ' The reload comes only after the per-row deletes, so one refresh covers every row
            ' removed in this pass.
            frmLunchRefreshmentPerquisite_Load(sender, e)
            ClearAllErrors()
        End If

    End Sub

    Private Sub cancelButton_Click(sender As Object, e As EventArgs) Handles cancelButton.Click
        ' Closing discards nothing in the database; only the reset paths above write to it.
        Me.Close()
    End Sub

    ''' <summary>
    ''' This handles Click, not CheckStateChanged, so it runs only when the user clicks the master
    ''' box. The row handler sets the master box in code, and that would otherwise run this handler
    ''' and check or clear all the rows.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBoxMain.Click
        If CheckBoxMain.Checked = True Then
            ' Only visible checkboxes in Panel2 are checked, so hidden rows never join a
            ' delete-all selection. Each change raises the row handler, which updates the reset
            ' button again.
            For Each c As Control In Panel2.Controls
                If TypeOf (c) Is CheckBox Then
                    If CType(c, CheckBox).Visible = True Then CType(c, CheckBox).Checked = True
                End If
            Next
            ' The reset button is enabled even if Panel2 holds no visible checkbox.
            resetButton.Enabled = True
        Else
            ' Clearing the master box clears all 24 row boxes by name, hidden ones too, unlike the
            ' checking path, which skips hidden boxes.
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
    ''' One handler serves all 24 row checkboxes; sender tells which one changed.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckStateChanged, CheckBox2.CheckStateChanged, CheckBox3.CheckStateChanged, CheckBox4.CheckStateChanged, CheckBox5.CheckStateChanged, CheckBox6.CheckStateChanged, CheckBox7.CheckStateChanged, CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged, CheckBox10.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox12.CheckStateChanged, CheckBox13.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox15.CheckStateChanged, CheckBox16.CheckStateChanged, CheckBox17.CheckStateChanged, CheckBox18.CheckStateChanged, CheckBox19.CheckStateChanged, CheckBox20.CheckStateChanged, CheckBox21.CheckStateChanged, CheckBox22.CheckStateChanged, CheckBox23.CheckStateChanged, CheckBox24.CheckStateChanged
        ' Clearing any single row makes the selection partial, so the master box is cleared;
        ' because the master handler runs only on Click, the other rows keep their state.
        If CType(sender, CheckBox).Checked = False Then
            CheckBoxMain.Checked = False
        End If
        Dim c1 As Boolean = False
        ' The reset button follows whether any checkbox in Panel2 is checked, visible or hidden;
        ' the loop stops at the first checked one.
        For Each c As Control In Panel2.Controls
            If TypeOf (c) Is CheckBox Then
                If CType(c, CheckBox).Checked = True Then
                    c1 = True
                    Exit For
                End If
            End If
        Next
        If c1 = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
        ' c2 stays True only if every visible checkbox in Panel2 is checked. For example, with 3
        ' visible rows all checked the master box gets checked, and with 2 of 3 checked it is left
        ' alone. If no visible checkbox is found, c2 stays True and the master box is checked.
        Dim c2 As Boolean = True
        For Each c As Control In Panel2.Controls
            If TypeOf (c) Is CheckBox Then
                If CType(c, CheckBox).Visible = True Then
                    If Not CType(c, CheckBox).Checked = True Then
                        c2 = False
                    End If
                End If
            End If
        Next
        If c2 = True Then
            ' Only checking is done here; clearing was handled above when the sender was cleared.
            CheckBoxMain.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Moves the add-row label, the total label and the three total text boxes to one row 47 pixels
    ''' below the given height, keeping each control's X. For example, pnlHeight 300 puts all five
    ''' at Y 347. pnlHeight is ByVal, so the caller's variable keeps its value.
    ''' </summary>
    Public Sub TotalFieldLocation(ByVal pnlHeight As Integer)
        pnlHeight = pnlHeight + 47
        AddNewRowLabel.Location = New Point(AddNewRowLabel.Location.X, pnlHeight)
        totalLabel.Location = New Point(totalLabel.Location.X, pnlHeight)
        txtSalaryTotal.Location = New Point(txtSalaryTotal.Location.X, pnlHeight)
        txtAmoRecTotal.Location = New Point(txtAmoRecTotal.Location.X, pnlHeight)
        txtTaxablePerquisiteTotal.Location = New Point(txtTaxablePerquisiteTotal.Location.X, pnlHeight)
    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal; for example, it's
    ''' becomes it''s. CStr converts any value first, such as a checkbox Tag, which is typed Object.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Replace(CStr(value), "'", "''")
    End Function
End Class
