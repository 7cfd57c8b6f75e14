' Lets the user delete stored movable-asset perquisite rows and keeps the row checkboxes, the
' master checkbox and the reset button in step on this form. resetButton_Click either wipes every
' row for the summary and zeroes its totals (master box checked) or deletes only the rows whose
' checkboxes are ticked, then reruns frmMovablePerquisite_Load and clears errors. The per-row
' handler and the master handler share the 24 checkboxes in Panel2 and decide whether resetButton
' is enabled. Each row checkbox's Tag is expected to hold the database ID of its row.
' TotalFieldLocation moves the totals line to sit under the panel.
Imports DataAccessLayer
Imports DataAccessLayer.ClsDLDataManager

Partial Public Class frmMovableAssetSoldByEmployerPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub resetButton_Click(sender As Object, e As EventArgs) Handles resetButton.Click

        ' The master checkbox decides the mode: checked means remove everything for this summary,
        ' unchecked means remove only the individually ticked rows.
        If CheckBoxMain.Checked Then
            If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                ' A second confirmation is needed for the full wipe. Answering No here falls
                ' through without reloading the form or clearing errors, while No to the first
                ' question leaves through Exit Sub.
                If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then

                    ' Every detail row tied to ParentRefID is removed. Replace doubles single
                    ' quotes so a quote inside the ID stays inside the SQL string literal.
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE PerquisiteMovableAssetSummaryId='" & Replace(ParentRefID, "'", "''") & "'", True)
                    ' The summary row is keyed by the salary ID rather than ParentRefID. Zeroing
                    ' TaxablePerquisites and both flags makes the summary match an empty detail
                    ' table.
                    executequery("UPDATE PerquisiteMovableAssetSummary SET  TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)

                    ' Setting Checked in code does not raise Click, so
                    ' CheckBoxMain_CheckStateChanged does not run here and the row boxes are not
                    ' cleared by this line.
                    CheckBoxMain.Checked = False

                    ' The form's load handler is rerun with the same sender and arguments so the
                    ' rows shown reflect the deletes just made.
                    frmMovablePerquisite_Load(sender, e)
                    ClearAllErrors()
                End If
            Else
                Exit Sub
            End If
        Else

            ' Partial mode asks only once, and answering No leaves without reloading.
            If ShowMessage("Do you want to delete all blank entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                '' First of All Save Blank Currrent Changes 
                SaveDT(MovableAssetPerquisiteDetails.DSPerquisiteMovableAsset.Tables("PerquisiteMovableAsset"), "SELECT * FROM PerquisiteMovableAsset WHERE 1=2", "")

                ' Each ticked box deletes the row whose ID is in its Tag. Unticking it raises
                ' CheckStateChanged, so CheckBox1_CheckStateChanged updates the master box and
                ' resetButton after each one.
                If CheckBox1.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox1.Tag), "'", "''") & "'", True)
                    CheckBox1.Checked = False
                End If
                If CheckBox2.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox2.Tag), "'", "''") & "'", True)
                    CheckBox2.Checked = False
                End If
                If CheckBox3.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox3.Tag), "'", "''") & "'", True)
                    CheckBox3.Checked = False
                End If
                If CheckBox4.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox4.Tag), "'", "''") & "'", True)
                    CheckBox4.Checked = False
                End If
                If CheckBox5.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox5.Tag), "'", "''") & "'", True)
                    CheckBox5.Checked = False
                End If
                If CheckBox6.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox6.Tag), "'", "''") & "'", True)
                    CheckBox6.Checked = False
                End If
                If CheckBox7.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox7.Tag), "'", "''") & "'", True)
                    CheckBox7.Checked = False
                End If
                If CheckBox8.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox8.Tag), "'", "''") & "'", True)
                    CheckBox8.Checked = False
                End If
                If CheckBox9.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox9.Tag), "'", "''") & "'", True)
                    CheckBox9.Checked = False
                End If
                If CheckBox10.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox10.Tag), "'", "''") & "'", True)
                    CheckBox10.Checked = False
                End If
                If CheckBox11.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox11.Tag), "'", "''") & "'", True)
                    CheckBox11.Checked = False
                End If
                If CheckBox12.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox12.Tag), "'", "''") & "'", True)
                    CheckBox12.Checked = False
                End If
                If CheckBox13.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox13.Tag), "'", "''") & "'", True)
                    CheckBox13.Checked = False
                End If
                If CheckBox14.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox14.Tag), "'", "''") & "'", True)
                    CheckBox14.Checked = False
                End If
                If CheckBox15.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox15.Tag), "'", "''") & "'", True)
                    CheckBox15.Checked = False
                End If
                If CheckBox16.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox16.Tag), "'", "''") & "'", True)
                    CheckBox16.Checked = False
                End If
                If CheckBox17.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox17.Tag), "'", "''") & "'", True)
                    CheckBox17.Checked = False
                End If
                If CheckBox18.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox18.Tag), "'", "''") & "'", True)
                    CheckBox18.Checked = False
                End If
                If CheckBox19.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox19.Tag), "'", "''") & "'", True)
                    CheckBox19.Checked = False
                End If
                If CheckBox20.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox20.Tag), "'", "''") & "'", True)
                    CheckBox20.Checked = False
                End If
                If CheckBox21.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox21.Tag), "'", "''") & "'", True)
                    CheckBox21.Checked = False
                End If
                If CheckBox22.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox22.Tag), "'", "''") & "'", True)
                    CheckBox22.Checked = False
                End If
                If CheckBox23.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox23.Tag), "'", "''") & "'", True)
                    CheckBox23.Checked = False
                End If
                If CheckBox24.Checked Then
                    executequery("DELETE FROM PerquisiteMovableAsset WHERE ID='" & Replace(CStr(CheckBox24.Tag), "'", "''") & "'", True)
                    CheckBox24.Checked = False
                End If
            Else
                Exit Sub
            End If
            ' Runs only after the partial delete was confirmed, so the form shows what is left in
            ' the database.
            frmMovablePerquisite_Load(sender, e)
            ClearAllErrors()
        End If

    End Sub

    Private Sub cancelButton_Click(sender As Object, e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Despite the name, this handles Click, which fires only on user clicks and not when code sets
    ''' CheckBoxMain.Checked. That is why the per-row handler can set the master box without
    ''' re-entering here.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBoxMain.Click
        If CheckBoxMain.Checked Then
            ' Only visible checkboxes get ticked, so hidden row boxes stay clear and their rows
            ' are not deleted by a partial reset. Each assignment raises the per-row handler.
            For Each TextBoxControl As Control In Panel2.Controls
                If TypeOf TextBoxControl Is CheckBox Then
                    If CType(TextBoxControl, CheckBox).Visible = True Then
                        CType(TextBoxControl, CheckBox).Checked = True
                    End If
                End If
            Next
            resetButton.Enabled = True
        Else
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
    ''' Shared handler for all 24 row checkboxes. It works in three steps: clear the master box when
    ''' a row is unticked, enable reset if any box is ticked, and tick the master box when all
    ''' visible boxes are ticked.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox10.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox12.CheckStateChanged, CheckBox7.CheckStateChanged, CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged, CheckBox4.CheckStateChanged, CheckBox3.CheckStateChanged, CheckBox5.CheckStateChanged, CheckBox2.CheckStateChanged, CheckBox6.CheckStateChanged, CheckBox1.CheckStateChanged, CheckBox24.CheckStateChanged, CheckBox23.CheckStateChanged, CheckBox22.CheckStateChanged, CheckBox13.CheckStateChanged, CheckBox16.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox17.CheckStateChanged, CheckBox21.CheckStateChanged, CheckBox20.CheckStateChanged, CheckBox19.CheckStateChanged, CheckBox15.CheckStateChanged, CheckBox18.CheckStateChanged

        If Not CType(sender, CheckBox).Checked Then
            CheckBoxMain.Checked = False
        End If

        Dim ReturnBoolen As Boolean
        ReturnBoolen = False
        ' This scan counts hidden checkboxes too, so a ticked hidden box keeps resetButton
        ' enabled. It stops at the first ticked box.
        For Each TextBoxControl As Control In Panel2.Controls
            If TypeOf TextBoxControl Is CheckBox Then
                If CType(TextBoxControl, CheckBox).Checked = True Then
                    ReturnBoolen = True
                    Exit For
                End If
            End If
        Next

        If ReturnBoolen Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False

        End If

        ' Starts True and is cleared by any visible unticked box. If Panel2 shows no checkboxes,
        ' it stays True and the master box gets ticked.
        Dim IsCheckAll As Boolean
        IsCheckAll = True
        For Each TextBoxControl As Control In Panel2.Controls
            If TypeOf TextBoxControl Is CheckBox Then
                If CType(TextBoxControl, CheckBox).Visible = True Then
                    If Not CType(TextBoxControl, CheckBox).Checked = True Then
                        IsCheckAll = False
                    End If
                End If
            End If
        Next

        If IsCheckAll Then
            CheckBoxMain.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Aligns the totals row with the bottom of the rows panel: the new Y is the given height plus
    ''' Panel2.Top plus a 5-pixel gap. For example, a height of 240 with Panel2.Top at 60 puts all
    ''' seven controls at Y 305. X positions are kept, and the ByVal parameter leaves the caller's
    ''' value unchanged.
    ''' </summary>
    Public Sub TotalFieldLocation(ByVal pnlHeight As Integer)
        pnlHeight = pnlHeight + (Panel2.Top + 5)
        AddNewRowLabel.Location = New Point(AddNewRowLabel.Location.X, pnlHeight)
        totalLabel.Location = New Point(totalLabel.Location.X, pnlHeight)
        txtSalaryTotal.Location = New Point(txtSalaryTotal.Location.X, pnlHeight)
        txtSumNoOfYears.Location = New Point(txtSumNoOfYears.Location.X, pnlHeight)
        txtSumDepreciatedValue.Location = New Point(txtSumDepreciatedValue.Location.X, pnlHeight)
        txtAmoRecTotal.Location = New Point(txtAmoRecTotal.Location.X, pnlHeight)
        txtTaxablePerquisiteTotal.Location = New Point(txtTaxablePerquisiteTotal.Location.X, pnlHeight)
    End Sub

End Class
